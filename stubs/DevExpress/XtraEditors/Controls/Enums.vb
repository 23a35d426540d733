' Stand-in for the DevExpress.XtraEditors.Controls enums the designers set (button kinds, borders, text edit and check styles).
Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Glyph
        Ellipsis
        Combo
    End Enum

    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum

    Public Enum CheckStyles
        Standard
        Radio
        UserDefined
        Style16
    End Enum

End Namespace
