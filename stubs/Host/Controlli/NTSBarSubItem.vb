' Stand-in for the host's toolbar menu (NTSBarSubItem), a DevExpress BarSubItem.
Partial Public Module CLN__STD
    Public Class NTSBarSubItem
        Inherits DevExpress.XtraBars.BarSubItem

        Private strGlyphPath As String = ""

        Public Property GlyphPath As String
            Get
                Return strGlyphPath
            End Get
            Set(ByVal value As String)
                strGlyphPath = value
                Glyph = NTSCaricaImmagine(value)
            End Set
        End Property
    End Class
End Module
