' Stand-in for the host's toolbar button (NTSBarButtonItem), a DevExpress BarButtonItem whose
' image comes from GlyphPath (a blank placeholder when the file is missing).
Partial Public Module CLN__STD
    Public Class NTSBarButtonItem
        Inherits DevExpress.XtraBars.BarButtonItem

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

    ''' <summary>The image in file strFile (backslashes read as folder separators); a blank 16x16
    ''' placeholder when the file is missing or unreadable.</summary>
    Public Function NTSCaricaImmagine(ByVal strFile As String) As Image
        Try
            Dim f As String = NTSCStr(strFile).Replace("\"c, IO.Path.DirectorySeparatorChar)
            If IO.File.Exists(f) Then
                Using img As Image = Image.FromFile(f)
                    Return New Bitmap(img)
                End Using
            End If
        Catch
        End Try
        Return New Bitmap(16, 16)
    End Function
End Module
