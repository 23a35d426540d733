Imports SytaVan
Imports Xunit

''' <summary>Grape prices by sugar degree, FRM15ABPG over the entity CLE15ELPR (tested in ELPRTests).</summary>
Public Class ABPGTests
    ''' <summary>
    ''' Company PROVA with year 2026 in tabanaz, two articles and four price bands. Three bands are
    ''' for 2026: Barbera 18–20 and 20.01–22 (advance 1, quality O), and Dolcetto 17–19 (advance 2,
    ''' quality B). The fourth is a Barbera band for 2025.
    ''' </summary>
    Private Function Dati() As CLD__BASE
        Dim oCld As CLD__BASE = NuovoDb()
        For Each s As String In {
            "INSERT INTO tabanaz (codditt, tb_escomp) VALUES ('PROVA', 2026)",
            "INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'UVABARB', 'Uva Barbera'), ('PROVA', 'UVADOLC', 'Uva Dolcetto')",
            "INSERT INTO hhprzgrado (codditt, gp_anno, gp_codart, gp_descr, gp_acconto, gp_qualita, gp_da, gp_a, gp_prezzo) VALUES " &
            "('PROVA', 2026, 'UVABARB', 'Uva Barbera', '1', 'O', 18, 20, 0.45), ('PROVA', 2026, 'UVABARB', 'Uva Barbera', '1', 'O', 20.01, 22, 0.52), " &
            "('PROVA', 2026, 'UVADOLC', 'Uva Dolcetto', '2', 'B', 17, 19, 0.40), ('PROVA', 2025, 'UVABARB', 'Uva Barbera', '1', 'O', 18, 20, 0.41)"}
            oCld.Execute(s)
        Next
        Return oCld
    End Function

    <Fact>
    Public Sub PricesFilteredEditedAndSavedFromTheForm()
        Dim oCld As CLD__BASE = Dati()
        Dim oMenu As New CLE__MENU(New CLE__APP With {.Ditta = "PROVA"})
        Using frm As FRM15ABPG = CType(HostStart.ApriForm(oMenu, "FRM15ABPG"), FRM15ABPG)
            frm.Show()
            ' the year of the company, first advance, best quality
            Assert.Equal("2026", frm.edAnno.Text)
            ' Of the four bands only the two 2026 Barbera bands match year 2026, advance 1 and
            ' quality O.
            Assert.Equal(2, frm.dcTabe.Count)
            ' The second band, 20.01–22, is raised from 0.52 to 0.55, which the query after the
            ' form closes reads back.
            CType(frm.dcTabe(1), DataRowView)!gp_prezzo = 0.55D
            frm.tlbSalva_ItemClick(Nothing, Nothing)
            ' a new row takes year, advance and quality from the filters; it needs an article
            frm.tlbNuovo_ItemClick(Nothing, Nothing)
            Dim nr As DataRowView = CType(frm.dcTabe.Current, DataRowView)
            Assert.Equal({"2026", "1", "O"}, {CStr(nr!gp_anno), CStr(nr!gp_acconto), CStr(nr!gp_qualita)})
            frm.tlbSalva_ItemClick(Nothing, Nothing)
            ' Saving a row with no article is refused and leaves this message.
            Assert.Contains("ERR: Il campo Codice articolo deve essere compilato.", oMenu.App.Messaggi)
            ' The article is typed in lower case. gp_descr is not set here, but the database later
            ' holds "Uva Dolcetto" for this band.
            nr!gp_codart = "uvadolc" : nr!gp_da = 22.01D : nr!gp_a = 24 : nr!gp_prezzo = 0.58D     ' upper-cased
            frm.tlbSalva_ItemClick(Nothing, Nothing)
            ' a second band with the same year, article, advance, quality and start is refused
            frm.tlbNuovo_ItemClick(Nothing, Nothing)
            nr = CType(frm.dcTabe.Current, DataRowView)
            ' Start 18 repeats the existing 2026 Barbera band 18–20 with advance 1 and quality O.
            nr!gp_codart = "UVABARB" : nr!gp_da = 18 : nr!gp_a = 19 : nr!gp_prezzo = 0.6D
            frm.tlbSalva_ItemClick(Nothing, Nothing)
            Assert.Contains("INFO: Record già presente con queste caratteristiche", oMenu.App.Messaggi)
            ' an unknown article in the filter: message, field cleared
            frm.edCodart.Text = "NESSUNO"
            frm.edCodart_Validating(frm.edCodart, New System.ComponentModel.CancelEventArgs)
            Assert.Equal("", frm.edCodart.Text)
            Assert.Contains("ERR: Codice articolo NESSUNO non corretto", oMenu.App.Messaggi)
            ' codes compare without regard to case, as on SQL Server
            frm.edCodart.Text = "uvabarb"
            frm.edCodart_Validating(frm.edCodart, New System.ComponentModel.CancelEventArgs)
            ' The code keeps the case the user typed, while xx shows the article's description.
            Assert.Equal({"uvabarb", "Uva Barbera"}, {frm.edCodart.Text, frm.xxCodart.Text})
        End Using
        Assert.Equal(0.55D, CDec(oCld.OpenRecordset("SELECT gp_prezzo FROM hhprzgrado WHERE gp_anno = 2026 AND gp_da = 20.01").Rows(0)(0)))
        Assert.Equal("Uva Dolcetto", oCld.OpenRecordset("SELECT gp_descr FROM hhprzgrado WHERE gp_da = 22.01 AND gp_acconto = '1'").Rows(0)(0))
        ' Four seeded rows plus the Dolcetto 22.01–24 band make 5. The duplicate band was refused.
        Assert.Equal(5, oCld.OpenRecordset("SELECT * FROM hhprzgrado").Rows.Count)
    End Sub

    <Fact>
    Public Sub OpenedOnTheArticleOfTheCaller()
        Dim oCld As CLD__BASE = Dati()
        ' This extra band matches the default filters (2026, advance 1, O), so it is in the list
        ' the form opens with.
        oCld.Execute("INSERT INTO hhprzgrado (codditt, gp_anno, gp_codart, gp_descr, gp_acconto, gp_qualita, gp_da, gp_a, gp_prezzo) VALUES ('PROVA', 2026, 'UVADOLC', 'Uva Dolcetto', '1', 'O', 22.01, 24, 0.5)")
        Dim oMenu As New CLE__MENU(New CLE__APP With {.Ditta = "PROVA"})
        ' "APRI;UVADOLC" opens the form positioned on that article's row.
        Using frm As FRM15ABPG = CType(HostStart.ApriForm(oMenu, "FRM15ABPG", "APRI;UVADOLC"), FRM15ABPG)
            frm.Show()
            Assert.Equal("UVADOLC", CType(frm.dcTabe.Current, DataRowView)!gp_codart)
        End Using
    End Sub

    <Fact>
    Public Sub LeavingAChangedRowWithNoRestoresThatRow()
        Dati()
        Dim oMenu As New CLE__MENU(New CLE__APP With {.Ditta = "PROVA"})
        Using frm As FRM15ABPG = CType(HostStart.ApriForm(oMenu, "FRM15ABPG"), FRM15ABPG)
            frm.Show()
            frm.grvTabe.FocusedRowHandle = 1
            ' DoEvents lets the grid process the focus change before the row is edited.
            Application.DoEvents()
            CType(frm.dcTabe(1), DataRowView)!gp_prezzo = 9.99D
            ' No is the answer to the question asked on leaving the changed row.
            oMenu.App.Risposte.Enqueue(DialogResult.No)
            frm.grvTabe.FocusedRowHandle = 0
            Application.DoEvents()
            ' Answering No restored 0.52 instead of the 9.99 typed, and the focus still moved to
            ' row 0.
            Assert.Equal({0.45D, 0.52D}, {CDec(CType(frm.dcTabe(0), DataRowView)!gp_prezzo), CDec(CType(frm.dcTabe(1), DataRowView)!gp_prezzo)})
            Assert.Equal(0, frm.dcTabe.Position)
        End Using
    End Sub

    <Fact>
    Public Sub ComboColumnsShowTheTextsOfTheCodes()
        Dati()
        Using frm As FRM15ABPG = CType(HostStart.ApriForm(New CLE__MENU(New CLE__APP With {.Ditta = "PROVA"}), "FRM15ABPG"), FRM15ABPG)
            frm.Show()
            Dim g As DataGridView = frm.grTabe.Controls.OfType(Of DataGridView)().Single()
            ' The cells show the texts of the codes, while their values stay "1" and "O".
            Assert.Equal({"1° Acconto", "Ottima"}, {g("gp_acconto", 0).FormattedValue, g("gp_qualita", 0).FormattedValue})
            Assert.Equal({"1", "O"}, {g("gp_acconto", 0).Value, g("gp_qualita", 0).Value})
        End Using
    End Sub
End Class
