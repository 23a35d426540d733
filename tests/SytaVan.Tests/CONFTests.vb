Imports SytaVan
Imports Xunit

''' <summary>Grape deliveries data class CLD15CONF (no entity or form in the repo), created as the
''' host does for strNomeDal "BD15CONF".</summary>
Public Class CONFTests
    ''' <summary>
    ''' Seeds member 101 and two articles, of groups C and N. It also adds the vineyard register,
    ''' with 1000 in vs_qlidoc for BARB and 2500 in vs_supvitata for TAVO, and lot 77 of the excess
    ''' article BARBS. It then builds the data class as the host does.
    ''' </summary>
    Private Function Conf(ByVal oCld As CLD__BASE) As CLD15CONF
        For Each s As String In {
            "INSERT INTO anagra (codditt, an_conto, an_descr1) VALUES ('PROVA', 101, 'Rossi Mario')",
            "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhgruppouva, ar_hhresa) VALUES ('PROVA', 'BARB', 'Uva Barbera', 'C', 0)",
            "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhgruppouva, ar_hhresa) VALUES ('PROVA', 'TAVO', 'Uva da tavola', 'N', 120)",
            "INSERT INTO tabhhra (codditt, tb_codhhra, tb_deshhra) VALUES ('PROVA', 1, 'Centro Nord')",
            "INSERT INTO tabhhviso (codditt, vs_conto, vs_produttivo, vs_codiceuva, vs_qlidoc, vs_supvitata) VALUES ('PROVA', 101, 'S', 'BARB', 1000, 5000)",
            "INSERT INTO tabhhviso (codditt, vs_conto, vs_produttivo, vs_codiceuva, vs_qlidoc, vs_supvitata) VALUES ('PROVA', 101, 'S', 'TAVO', 0, 2500)",
            "INSERT INTO analotti (codditt, alo_codart, alo_lotto) VALUES ('PROVA', 'BARBS', 77)"}
            oCld.Execute(s)
        Next
        Dim o As Object = Nothing, strErr As String = ""
        Assert.True(NTSIstanziaDll("", "", "BN15CONF", "BD15CONF", o, strErr), strErr)
        Dim oConf As CLD15CONF = CType(o, CLD15CONF)
        oConf.Init(New CLE__APP With {.Ditta = "PROVA"})
        Return oConf
    End Function

    ''' <summary>A new delivery row of 1200 kg for member 101 against a residual of 900 (excess article BARBS).</summary>
    Private Function Nuova(ByVal oConf As CLD15CONF, ByVal nNetto As Decimal) As DataSet
        Dim ds As DataSet = Nothing
        ' Opens an empty document (True) to add a row to; the reopening in the first test passes
        ' False and registration 1 instead.
        Assert.True(oConf.ApriDocumento("PROVA", True, 2026, 1, 0, ds))
        Dim r As DataRow = ds.Tables("MOVHHCONF").NewRow()
        ' NuovoNumero gives the next registration number: 1 here, and 3 once two rows have been
        ' saved.
        r!codditt = "PROVA" : r!cu_anno = 2026 : r!cu_centro = 1 : r!cu_numreg = oConf.NuovoNumero("PROVA", 1, 2026)
        r!cu_conto = 101 : r!cu_codart = "BARB" : r!cu_lordo = nNetto + 50 : r!cu_tara = 50 : r!cu_netto = nNetto : r!cu_gradouva = 19.5D
        ' The xx_ columns carry what the save needs to split the delivery: the article the excess
        ' goes to, the allowed excess and the member's residual.
        r!xx_articolosupero = "BARBS" : r!xx_superoammesso = 10 : r!xx_residuo = 900
        ds.Tables("MOVHHCONF").Rows.Add(r)
        Return ds
    End Function

    <Fact>
    Public Sub DeliverySavedWithItsExcessThenReadBack()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oConf As CLD15CONF = Conf(oCld)
        Dim ds As DataSet = Nuova(oConf, 1200)
        ' The lot number that the excess row will carry.
        oConf.nLottoSupero = 78
        Dim nMov, nMovSup As Integer, nQta, nQtaSup As Decimal, strArt, strArtSup As String, strErr As String = ""
        ' The 1200 kg are set against a residual of 900. 900 stay on BARB as registration 1, and
        ' 1200 - 900 = 300 go to BARBS as registration 2, with both reported back through the
        ' ByRef outputs.
        Assert.True(oConf.SalvaConferimento(ds, "N", strErr, nMov, nMovSup, nQta, nQtaSup, strArt, strArtSup))
        Assert.Equal({1, 2}, {nMov, nMovSup})
        Assert.Equal({900D, 300D}, {nQta, nQtaSup})
        Assert.Equal("BARBS", strArtSup)
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT cu_numreg, cu_codart, cu_netto, cu_lordo, cu_note, cu_lotto FROM movhhconf ORDER BY cu_numreg")
        Assert.Equal(2, dtt.Rows.Count)
        ' The capped net plus the tare gives the gross: 900 + 50 = 950.
        Assert.Equal(950D, CDec(dtt.Rows(0)!cu_lordo))       ' gross recomputed on the capped net
        Assert.Equal("SUPERO", dtt.Rows(1)!cu_note)
        Assert.Equal("78", CStr(dtt.Rows(1)!cu_lotto))
        Assert.Equal(3, oConf.NuovoNumero("PROVA", 1, 2026))
        ' read back: the member's situation per article (RIEPILOGO)
        Assert.True(oConf.ApriDocumento("PROVA", False, 2026, 1, 1, ds))
        Assert.Equal("Rossi Mario", ds.Tables("MOVHHCONF").Rows(0)!xx_conto)
        Dim rp As DataRow = ds.Tables("RIEPILOGO").Select("cu_codart = 'BARB'")(0)
        ' BARB's summary counts only its 900 kg, since the 300 moved to BARBS are not in it. The
        ' available 1000 is the vs_qlidoc seeded for BARB.
        Assert.Equal(900D, CDec(rp!gconferito))
        Assert.Equal(1000D, CDec(rp!gdisponibile))
    End Sub

    <Fact>
    Public Sub UnusedExcessLotDeletedAndAllowancesByGroup()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oConf As CLD15CONF = Conf(oCld)
        ' within the residual: one row, and the excess lot kept aside (77) is given back
        oConf.nLottoSupero = 77
        Dim nMov, nMovSup As Integer, nQta, nQtaSup As Decimal, strArt As String = "", strArtSup As String = "", strErr As String = ""
        Assert.True(oConf.SalvaConferimento(Nuova(oConf, 800), "N", strErr, nMov, nMovSup, nQta, nQtaSup, strArt, strArtSup))
        Assert.Equal(1, oCld.OpenRecordset("SELECT * FROM movhhconf").Rows.Count)
        Assert.Equal(0, oCld.OpenRecordset("SELECT * FROM analotti").Rows.Count)
        ' grapes of origin (group C) count hectolitres, the others the vineyard area
        Assert.Equal(1000D, oConf.QtaDisponibile("PROVA", 101, "BARB", True, 0))
        Assert.Equal(2500D, oConf.QtaDisponibile("PROVA", 101, "TAVO", False, 0))
        ' This is only the 800 kg just saved, all of them on BARB.
        Assert.Equal(800D, oConf.ConsegnatoContoArticolo("PROVA", 101, "BARB", 2026))
    End Sub
End Class
