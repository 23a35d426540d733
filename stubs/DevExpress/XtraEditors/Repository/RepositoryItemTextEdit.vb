' Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemTextEdit: text editor settings.
Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private mMaxLength As Integer

        Public Property MaxLength As Integer
            Get
                Return mMaxLength
            End Get
            Set(ByVal value As Integer)
                mMaxLength = value
                OnPropertiesChanged()
            End Set
        End Property
    End Class

End Namespace
