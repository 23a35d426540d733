Imports SytaVan
Imports Xunit

''' <summary>Excise rates per country (HHAL): the layout FRM15HHAL (five pieces of one
''' InitializeComponent; no handlers in the repo) and its data class CLD15HHAL.</summary>
Public Class HHALTests
    <Fact>
    Public Sub FormSiApreConIQuattroFogli()
        ' Only a fresh test database is needed; the returned object is not used.
        HostDbProva.NuovoDb()
        Dim oApp As New CLE__APP
        oApp.Ditta = "PROVA"
        Dim frm As FRM15HHAL = Assert.IsType(Of FRM15HHAL)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15HHAL"))
        Assert.Equal("ALIQUOTE ACCISE", frm.Text)
        ' The layout holds four tab pages.
        Assert.Equal(4, frm.tsAliquote.TabPages.Count)
        ' a label the layout makes 13 px high draws its text
        frm.Show()
        ' Lets the shown form finish its pending layout and painting before the label is drawn.
        Application.DoEvents()
        Using bmp As New Bitmap(frm.lbTb_alvt5.Width, frm.lbTb_alvt5.Height)
            frm.lbTb_alvt5.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
            ' Passes if any pixel of the label is darker than brightness 0.3, which means its text
            ' was drawn.
            Assert.Contains(Enumerable.Range(0, bmp.Width * bmp.Height), Function(i) bmp.GetPixel(i Mod bmp.Width, i \ bmp.Width).GetBrightness() < 0.3)
        End Using
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub AliquotePerStatoEPeriodo()
        Dim oCld As CLD__BASE = HostDbProva.NuovoDb()
        ' DE for 2026 at 0, AT for 2026 at 1.2, and AT for 2025 at 1.1.
        oCld.Execute("INSERT INTO tabhhal (codditt, tb_codstat, tb_iniz, tb_fine, tb_alvt) VALUES ('PROVA', 'DE', '2026-01-01 00:00:00', '2026-12-31 00:00:00', 0), ('PROVA', 'AT', '2026-01-01 00:00:00', '2026-12-31 00:00:00', 1.2), ('PROVA', 'AT', '2025-01-01 00:00:00', '2025-12-31 00:00:00', 1.1)")
        Dim oHhal As CLD15HHAL = Assert.IsType(Of CLD15HHAL)(HostLoader.CreaOggetto("BD15HHAL"))
        oHhal.Init(New CLE__APP)
        Dim ds As DataSet = Nothing
        Assert.True(oHhal.GetData("PROVA", ds))
        ' Rows are ordered by country, then start date, so AT 2025 comes before AT 2026.
        Assert.Equal("AT AT DE", String.Join(" ", ds.Tables("TABHHAL").Rows.Cast(Of DataRow).Select(Function(r) CStr(r!tb_codstat))))
        Assert.Equal(#1/1/2025#, CDate(ds.Tables("TABHHAL").Rows(0)!tb_iniz))
        Dim dr As DataRow = Nothing
        ' A match on country, start and end returns the row in dr.
        Assert.True(oHhal.TestEsiste("AT", #1/1/2026#, #12/31/2026#, dr))
        Assert.Equal(1.2D, CDec(dr!tb_alvt))
        ' The same start with a different end finds nothing.
        Assert.False(oHhal.TestEsiste("AT", #1/1/2026#, #6/30/2026#, dr))
    End Sub
End Class
