' Stand-in for the DevExpress.XtraGrid view option objects the designers set: plain properties,
' except NewItemRowPosition, which shows or hides the grid's row for adding.
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Views.Grid

    Public Class GridOptionsView
        Private mNewItemRowPosition As NewItemRowPosition

        Friend Event Changed As EventHandler

        ''' <summary>
        ''' Applied only on the next bind or NewItemRowPosition change (only that raises Changed);
        ''' DevExpress applies it at once.
        ''' </summary>
        Public Property ColumnAutoWidth As Boolean = True
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property GroupFooterShowMode As GroupFooterShowMode
        Public Property ShowFilterPanelMode As ShowFilterPanelMode
        Public Property ShowGroupPanel As Boolean = True

        Public Property NewItemRowPosition As NewItemRowPosition
            Get
                Return mNewItemRowPosition
            End Get
            Set(ByVal value As NewItemRowPosition)
                mNewItemRowPosition = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    Public Class GridOptionsNavigation
        Public Property EnterMoveNextColumn As Boolean
        Public Property UseTabKey As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property EnableAppearanceFocusedRow As Boolean = True
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowRowSizing As Boolean
    End Class

    Public Class GridOptionsFilter
        Public Property AllowFilterEditor As Boolean = True
    End Class

End Namespace
