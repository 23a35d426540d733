' Stand-in for the DevExpress.Utils enums the designers set (DefaultBoolean, alignments, word wrap).
Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum VertAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

End Namespace
