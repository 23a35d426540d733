' Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit: an editor that lists the
' rows of DataSource, shows their DisplayMember and keeps their ValueMember.
Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemButtonEdit

        Public Property DataSource As Object
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
    End Class

End Namespace
