' Stand-in for DevExpress.XtraEditors.Repository.RepositoryItemTextEdit: text editor settings; its
' Buttons are shown by a ButtonEdit only.
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private mMaxLength As Integer

        ''' <summary>
        ''' DevExpress declares Buttons on RepositoryItemButtonEdit; RepositoryItemTextEdit has
        ''' none.
        ''' </summary>
        Public ReadOnly Property Buttons As New EditorButtonCollection

        Public Sub New()
            AddHandler Buttons.Changed, Sub() OnPropertiesChanged()
        End Sub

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
