' Stand-in for the DevExpress.XtraBars enums the designers set (dock style, paint style, visibility, link defines).
Namespace DevExpress.XtraBars

    Public Enum BarDockStyle
        None
        Left
        Top
        Right
        Bottom
        Standalone
    End Enum

    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionGlyph
        CaptionInMenu
    End Enum

    Public Enum BarItemVisibility
        Always
        Never
        OnlyInCustomizing
        OnlyInRuntime
    End Enum

    <Flags()>
    Public Enum BarLinkUserDefines
        None = 0
        PaintStyle = 1
        Caption = 2
        Glyph = 4
    End Enum

End Namespace
