' Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit: a check editor's caption and style.
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Private mCaption As String = ""

        Public Property CheckStyle As CheckStyles
        Public Property PictureChecked As Image
        Public Property PictureUnchecked As Image
        Public ReadOnly Property ImageOptions As New CheckImageOptions

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value
                OnPropertiesChanged()
            End Set
        End Property
    End Class

    Public Class CheckImageOptions
        Public Property ImageChecked As Image
        Public Property ImageUnchecked As Image
    End Class

End Namespace
