' Stand-in for the DevExpress.XtraGrid enums the designers set (filter modes, new item row, footers, filter panel).
Namespace DevExpress.XtraGrid
    Public Enum ColumnFilterMode
        Value
        DisplayText
    End Enum
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Enum FilterPopupMode
        [Default]
        List
        CheckedList
    End Enum
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Enum ShowFilterPanelMode
        [Default]
        ShowAlways
        Never
    End Enum
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Enum NewItemRowPosition
        None
        Top
        Bottom
    End Enum

    Public Enum GroupFooterShowMode
        Hidden
        VisibleIfExpanded
        VisibleAlways
    End Enum
End Namespace
