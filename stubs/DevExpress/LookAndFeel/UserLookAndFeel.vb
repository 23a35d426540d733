' Stand-in for DevExpress.LookAndFeel (UserLookAndFeel and LookAndFeelStyle): plain properties.
Namespace DevExpress.LookAndFeel

    Public Enum LookAndFeelStyle
        Flat
        UltraFlat
        Style3D
        Office2003
        Skin
    End Enum

    Public Class UserLookAndFeel
        Public Property Style As LookAndFeelStyle
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class

End Namespace
