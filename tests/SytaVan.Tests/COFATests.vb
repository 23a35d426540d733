Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports SytaVan
Imports Xunit

''' <summary>Posting of the members' grape invoices (CLD15COFA, no entity or form in the repo),
''' created as the host does for strNomeDal "BD15COFA".</summary>
Public Class COFATests
    Implements IDisposable
    ''' <summary>
    ''' The culture is saved at construction and restored in Dispose. xUnit creates a new instance
    ''' for every test and disposes it afterwards, so the Italian culture lasts for one test only.
    ''' </summary>
    Private ReadOnly oCult As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly oCld As CLD__BASE
    Private ReadOnly oCofa As CLD15COFA

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")   ' the dates are written Italian-style
        oCld = NuovoDb()
        ' Member 101 has an_scaden and an_partite set to 'S', while 102 has 'N'. VAT code 10 is at
        ' 10%, and causal 60 posts VAT to account 3001. Invoice 1 (member 101, taxable 1000, VAT
        ' 100, total 1100) starts with the same ft_datreg that the posting test writes back to
        ' make it postable again.
        For Each s As String In {
            "INSERT INTO anagra (codditt, an_conto, an_descr1, an_pariva, an_scaden, an_partite) VALUES ('PROVA', 101, 'Rossi Mario', '01234567890', 'S', 'S'), ('PROVA', 102, 'Verdi Anna', '09876543210', 'N', 'N')",
            "INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'BARB', 'Uva Barbera')",
            "INSERT INTO tabciva (codditt, tb_codciva, tb_aliq) VALUES ('PROVA', 10, 10)",
            "INSERT INTO tabcauc (codditt, tb_codcauc, tb_descauc, tb_tipreg, tb_contiva) VALUES ('PROVA', 60, 'Fattura socio', 'A', 3001)",
            "INSERT INTO movhhconf (codditt, cu_anno, cu_conto, cu_codart, cu_gradouva, cu_qualitauva, cu_netto) VALUES ('PROVA', 2026, 101, 'BARB', 19, 'O', 1000), ('PROVA', 2026, 102, 'BARB', 19, 'O', 500), ('PROVA', 2026, 102, 'BARB', 21, 'O', 200)",
            "INSERT INTO hhtestatafatture (ID, codditt, ft_anno, ft_acconto, ft_tipo, ft_numdoc, ft_serie, ft_datdoc, ft_datreg, ft_codana, ft_imponibile, ft_imponibile_totale, ft_iva, ft_totale, ft_codiva, ft_aliquota) VALUES " &
            "(1, 'PROVA', 2026, '1', 'F', 5, ' ', '2026-12-01 00:00:00', '2099-12-31 00:00:00', 101, 1000, 1000, 100, 1100, 10, 10)"}
            oCld.Execute(s)
        Next
        Dim o As Object = Nothing, strErr As String = ""
        ' Data classes are built from their BN/BD names with empty directories.
        Assert.True(NTSIstanziaDll("", "", "BN15COFA", "BD15COFA", o, strErr), strErr)
        oCofa = CType(o, CLD15COFA)
        ' The messages these tests read come from CLE__APP.AppCorrente, not from a kept reference
        ' to this app.
        oCofa.Init(New CLE__APP With {.Ditta = "PROVA"})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = oCult
    End Sub

    <Fact>
    Public Sub InvoicePostedToLedgerVatAndSchedules()
        ' Causal 60 is the only one seeded here, and invoice 1 is of type 'F'. Account 4001 is
        ' passed in and shows up as the second ledger line, and the last argument becomes the
        ' invoice's ft_datreg.
        Assert.True(oCofa.Elabora("PROVA", 2026, 61, 60, 4001, "1", False, True, New Date(2026, 12, 31)), String.Join("|", CLE__APP.AppCorrente.Messaggi))
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT pn_conto, pn_darave, pn_importo FROM prinot ORDER BY pn_riga")
        Assert.Equal(3, dtt.Rows.Count)
        ' There is one line each for the member, account 4001 and causal 60's VAT account 3001.
        Assert.Equal({101, 4001, 3001}, {CInt(dtt.Rows(0)!pn_conto), CInt(dtt.Rows(1)!pn_conto), CInt(dtt.Rows(2)!pn_conto)})
        Assert.Equal(1000, CInt(Assert.Single(oCld.OpenRecordset("SELECT mi_imponib FROM moviva").Rows)(0)))   ' the taxable, as in PRINOT
        ' One schedule row is written, for the only invoice, whose member has an_scaden 'S'.
        Assert.Equal(1, oCld.OpenRecordset("SELECT * FROM scaden").Rows.Count)
        ' The posting date replaces ft_datreg, and that is what the second run below finds.
        Assert.Equal(New Date(2026, 12, 31), CDate(oCld.OpenRecordset("SELECT ft_datreg FROM hhtestatafatture").Rows(0)(0)))
        ' posted once: a second run finds nothing left to post
        Assert.True(oCofa.Elabora("PROVA", 2026, 61, 60, 4001, "1", False, True, New Date(2026, 12, 31)))
        Assert.Equal(3, oCld.OpenRecordset("SELECT * FROM prinot").Rows.Count)
        ' posted again by hand: its schedule stops the run, and the caller is told
        oCld.Execute("UPDATE hhtestatafatture SET ft_datreg = '2099-12-31 00:00:00'")
        Assert.False(oCofa.Elabora("PROVA", 2026, 61, 60, 4001, "1", False, True, New Date(2026, 12, 31)))
        Assert.Contains(CLE__APP.AppCorrente.Messaggi, Function(m) m.Contains("Documento  5 non elaborabile"))
    End Sub

    <Fact>
    Public Sub FailedLookupStopsThePosting()
        oCld.Execute("DROP TABLE tabpaga")   ' the schedule's payment lookup fails
        Assert.False(oCofa.Elabora("PROVA", 2026, 61, 60, 4001, "1", False, True, New Date(2026, 12, 31)))
        ' Neither ledger lines nor schedules remain after the failure, so no half-posted invoice
        ' is left behind.
        Assert.Empty(oCld.OpenRecordset("SELECT * FROM prinot").Rows)
        Assert.Empty(oCld.OpenRecordset("SELECT * FROM scaden").Rows)
    End Sub

    <Fact>
    Public Sub SelfInvoicePostingIsKept()
        ' Causal 61, with VAT account 3002, exists only in this test.
        oCld.Execute("INSERT INTO tabcauc (codditt, tb_codcauc, tb_descauc, tb_tipreg, tb_contiva) VALUES ('PROVA', 61, 'Autofattura socio', 'A', 3002)")
        oCld.Execute("INSERT INTO hhtestatafatture (ID, codditt, ft_anno, ft_acconto, ft_tipo, ft_numdoc, ft_serie, ft_datdoc, ft_datreg, ft_codana, ft_imponibile, ft_imponibile_totale, ft_iva, ft_totale, ft_codiva, ft_aliquota) VALUES " &
                     "(2, 'PROVA', 2026, '1', 'A', 6, ' ', '2026-12-01 00:00:00', '2099-12-31 00:00:00', 102, 500, 500, 50, 550, 10, 10)")
        ' The two flags are swapped compared with the other runs. The ledger then holds only the
        ' three lines of the 'A' invoice of member 102, so invoice 1, of type 'F', is not posted.
        Assert.True(oCofa.Elabora("PROVA", 2026, 61, 60, 4001, "1", True, False, New Date(2026, 12, 31)), String.Join("|", CLE__APP.AppCorrente.Messaggi))
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT pn_conto FROM prinot ORDER BY pn_riga")
        Assert.Equal({102, 4001, 3002}, dtt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r!pn_conto)).ToArray())
        Assert.Equal(New Date(2026, 12, 31), CDate(oCld.OpenRecordset("SELECT ft_datreg FROM hhtestatafatture WHERE ID = 2").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ElectronicInvoiceStopsAtTheBusinessFileDatabase()
        ' The folder is fresh and uniquely named, so any file found in it could only come from
        ' this call.
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "sytavan-fe-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDir)
        oCofa.ElaboraXML("PROVA", 2026, 61, 60, 4001, "1", False, True, False, New Date(2026, 12, 1), strDir)   ' invoices of that day
        ' FE_Parametri is read from the BusinessFile database, which SQLite cannot reach: no file is written
        Assert.Empty(Directory.GetFiles(strDir))
        Assert.True(CLE__APP.AppCorrente.Messaggi.Exists(Function(m) m.Contains("BusinessFile.dbo.FE_Parametri")), String.Join("|", CLE__APP.AppCorrente.Messaggi))
    End Sub

    <Fact>
    Public Sub DeliveredKilosByArticleGradeAndMember()
        ' Instance 7 with kind "1" gives one row per grade, whatever the member.
        oCofa.EseguiElaborazione(7, "PROVA", "1", 2026, 0, 999999, "T")
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT * FROM tthhkggr WHERE instid = 7 ORDER BY tt_grado")
        Assert.Equal(2, dtt.Rows.Count)            ' grades 19 and 21, all members together
        ' Kind "2" in instance 8 gives 3 rows, one for each member and grade pair seeded: 101/19,
        ' 102/19 and 102/21. The different instid keeps the two results apart.
        oCofa.EseguiElaborazione(8, "PROVA", "2", 2026, 0, 999999, "O")
        Assert.Equal(3, oCld.OpenRecordset("SELECT * FROM tthhkggr WHERE instid = 8").Rows.Count)
    End Sub
End Class
