' Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit: a text editor's settings shown with its buttons.
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Private mTextEditStyle As TextEditStyles

        Public Property TextEditStyle As TextEditStyles
            Get
                Return mTextEditStyle
            End Get
            Set(ByVal value As TextEditStyles)
                mTextEditStyle = value
                OnPropertiesChanged()
            End Set
        End Property
    End Class

End Namespace
