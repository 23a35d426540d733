Imports SytaVan
Imports Xunit

''' <summary>Duplication of articles with their variety and bill of materials (FRM15DUAR, CLE15DUAR, CLD15DUAR).</summary>
Public Class DUARTests
    ''' <summary>
    ''' Seeds company PROVA with VINO75 (bill DB-VINO75), VINOSF and BOTT75. VINO75 and VINOSF share
    ''' variety 1 and BOTT75 has none. It also adds variety 1 for warehouse 0. The later assertions
    ''' compare the copies against these rows.
    ''' </summary>
    Private Shared Sub Articoli(ByVal oCld As CLD__BASE)
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_desint, ar_coddb, ar_hhcodviti, ar_unmis) VALUES ('PROVA', 'VINO75', 'Vino rosso 0,75', 'Bottiglia', 'DB-VINO75', 1, 'PZ')")
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_desint, ar_coddb, ar_hhcodviti, ar_unmis) VALUES ('PROVA', 'VINOSF', 'Vino rosso sfuso', '', '', 1, 'LT')")
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_desint, ar_coddb, ar_hhcodviti, ar_unmis) VALUES ('PROVA', 'BOTT75', 'Bottiglia 0,75', '', '', 0, 'PZ')")
        ' Both statements run in one Execute, so DB-VINO75 has two children: VINOSF at 0.75 and
        ' BOTT75 at 1.
        oCld.Execute("INSERT INTO movdis (codditt, md_coddb, md_codfigli, md_quant) VALUES ('PROVA', 'DB-VINO75', 'VINOSF', 0.75); INSERT INTO movdis (codditt, md_coddb, md_codfigli, md_quant) VALUES ('PROVA', 'DB-VINO75', 'BOTT75', 1)")
        ' tb_descr2 'Rosso' is only set here, and the duplicated variety must carry it over (see
        ' the tb_codhhvi = 2 check).
        oCld.Execute("INSERT INTO tabhhvi (codditt, tb_codhhvi, tb_codmaga, tb_deshhvi, tb_descr2) VALUES ('PROVA', 1, 0, 'Sangiovese', 'Rosso')")
    End Sub

    <Fact>
    Public Sub FormDuplicatesArticleVarietyAndBillOfMaterials()
        Dim oCld As CLD__BASE = NuovoDb()
        Articoli(oCld)
        ' the variety is held for two warehouses, with movements
        oCld.Execute("INSERT INTO tabhhvi (codditt, tb_codhhvi, tb_codmaga, tb_deshhvi) VALUES ('PROVA', 1, 2, 'Sangiovese'); UPDATE tabhhvi SET tb_carper = 80, tb_carprog = 1200, tb_scarper = 20, tb_scarprog = 300")
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim frm As Object = HostStart.ApriForm(New CLE__MENU(oApp), "FRM15DUAR")
        CType(frm, Form).Show()
        frm.edCodart.Text = "VINO75"
        Dim dtt As DataTable = Nothing
        ' ApriTabella fills DUPARTICO in dsShared. The next assertion shows the parent comes
        ' first, then its bill children by code.
        frm.oCleTabe.ApriTabella("VINO75", frm.dsTabe)
        dtt = frm.oCleTabe.dsShared.Tables("DUPARTICO")
        Assert.Equal("VINO75|BOTT75|VINOSF", String.Join("|", dtt.Select().Select(Function(r) CStr(r!ar_codart))))
        ' Row 0 is the parent article and carries the description of its variety.
        Assert.Equal("Sangiovese", dtt.Rows(0)!tb_deshhvi)
        dtt.Rows(0)!new_codart = "vino75b"                      ' upper-cased by the column check
        dtt.Rows(0)!new_descr = "Vino rosso 0,75 bis"
        dtt.Rows(0)!new_coddb = "db-vino75b"
        ' Code 2 is not yet in tabhhvi, so it is accepted as a new variety. Compare
        ' VarietyAndBillOfMaterialsRules, where the existing code 1 is reset to 0.
        dtt.Rows(0)!new_hhcodviti = 2
        dtt.Rows(0)!new_deshhvi = "Sangiovese bis"
        ' Row 2 is VINOSF. Row 1 (BOTT75) gets no new code, so the copied bill keeps BOTT75 as a
        ' child and swaps VINOSF for VINOSFB.
        dtt.Rows(2)!new_codart = "VINOSFB"
        dtt.Rows(2)!new_descr = "Vino sfuso bis"
        Assert.True(frm.Elabora())
        ' An empty join means Elabora raised no message at all.
        Assert.Equal(String.Join("|", oApp.Messaggi), "")
        ' '%B' matches only the two new codes; the source codes end in 5, F and 5.
        Dim dttArt As DataTable = oCld.OpenRecordset("SELECT ar_codart, ar_descr, ar_coddb, ar_hhcodviti, ar_unmis FROM artico WHERE ar_codart LIKE '%B' ORDER BY ar_codart")
        Assert.Equal(2, dttArt.Rows.Count)
        ' Skip(1) drops ar_codart. The bill code typed in lower case comes back upper-cased, and
        ' the unit PZ is copied from VINO75.
        Assert.Equal("Vino rosso 0,75 bis|DB-VINO75B|2|PZ", String.Join("|", dttArt.Rows(0).ItemArray.Skip(1)))
        Assert.Equal("VINOSFB", dttArt.Rows(1)!ar_codart)
        Assert.Equal("Sangiovese bis|Rosso", String.Join("|", oCld.OpenRecordset("SELECT tb_deshhvi, tb_descr2 FROM tabhhvi WHERE tb_codhhvi = 2").Rows(0).ItemArray))
        ' Each warehouse row of variety 2 sums its four counters. Both warehouses 0 and 2 are
        ' copied, each with 0, even though the source rows held 1600.
        Assert.Equal("0 0|2 0", String.Join("|", oCld.OpenRecordset("SELECT tb_codmaga || ' ' || CAST(tb_carper + tb_carprog + tb_scarper + tb_scarprog AS INT) FROM tabhhvi WHERE tb_codhhvi = 2 ORDER BY tb_codmaga").Select().Select(Function(r) CStr(r(0)))))
        Assert.Equal("BOTT75|VINOSFB", String.Join("|", oCld.OpenRecordset("SELECT md_codfigli FROM movdis WHERE md_coddb = 'DB-VINO75B' ORDER BY md_codfigli").Select().Select(Function(r) CStr(r(0)))))
        CType(frm, Form).Close()
    End Sub

    <Fact>
    Public Sub VarietyAndBillOfMaterialsRules()
        Dim oCld As CLD__BASE = NuovoDb()
        Articoli(oCld)
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim o As Object = Nothing, strErr As String = ""
        ' The entity is created from its pair of library names, and strErr becomes the assertion
        ' message if creation fails.
        Assert.True(NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15DUAR", "BE15DUAR", o, strErr), strErr)
        Dim oCle As CLE15DUAR = CType(o, CLE15DUAR)
        Assert.True(oCle.Init(oApp, Nothing, Nothing, "", False))
        oCle.strDittaCorrente = "PROVA"
        Dim lMsg As New List(Of String)
        ' Collects every message the entity raises, so the refusal text can be checked.
        AddHandler oCle.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs) lMsg.Add(e.Message)

        Dim ds As DataSet = Nothing
        Assert.True(oCle.ApriTabella("", ds))                     ' no article: an empty grid
        Assert.Equal(0, ds.Tables("DUPARTICO").Rows.Count)
        Assert.True(oCle.ApriTabella("VINO75", ds))
        Dim dtr As DataRow = ds.Tables("DUPARTICO").Rows(0)
        ' xx_livello is 0 for the parent and 1 for its bill children.
        Assert.Equal(0, CInt(dtr!xx_livello))
        Assert.Equal(1, CInt(ds.Tables("DUPARTICO").Rows(1)!xx_livello))
        dtr!new_hhcodviti = 1                                     ' a variety that exists is no new code
        ' The refused code is put back to 0 instead of keeping the typed value.
        Assert.Equal(0, CInt(dtr!new_hhcodviti))
        Assert.Equal("Codice vitigno 1 non corretto", Assert.Single(lMsg))' the message names the code typed
        dtr!new_codart = "BOTT75"                                 ' an existing article: its descriptions
        ' The description is taken from the existing BOTT75 article.
        Assert.Equal("Bottiglia 0,75", dtr!new_descr)

        ' a bill of materials already there is not copied again
        Dim oCldDuar As CLD15DUAR = oCle.oCldTabe
        ' The second identical call still returns True but adds no rows; the count of 2 below
        ' proves it.
        Assert.True(oCldDuar.RecordDuplicaDiba("PROVA", "DB-VINO75", "DB-NUOVA", ds.Tables("DUPARTICO")))
        Assert.True(oCldDuar.RecordDuplicaDiba("PROVA", "DB-VINO75", "DB-NUOVA", ds.Tables("DUPARTICO")))
        Assert.Equal(2, oCld.OpenRecordset("SELECT * FROM movdis WHERE md_coddb = 'DB-NUOVA'").Rows.Count)
        Dim strDes As String = "", strDes2 As String = ""
        ' LeggiVitigno returns the descriptions of variety 1, warehouse 0, through its ByRef
        ' strings.
        Assert.True(oCldDuar.LeggiVitigno("PROVA", 1, 0, strDes, strDes2))
        Assert.Equal("Sangiovese", strDes)
    End Sub
End Class
