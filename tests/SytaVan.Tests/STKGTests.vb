Imports SytaVan
Imports Xunit

''' <summary>Grape delivery summary (STKG, 032; no form in the repo): CLE15STKG over CLD15STKG,
''' created by name ("BE15STKG"), fills TTHHKGGR from the deliveries MOVHHCONF.</summary>
Public Class STKGTests
    ''' <summary>
    ''' Rebuilt for each test by xUnit, with a new database and entity.
    ''' </summary>
    Private ReadOnly oCld As CLD__BASE
    Private ReadOnly oStkg As CLE15STKG

    ''' <summary>
    ''' Four deliveries in one year: 1001 brings UVA1 at grade 20 (1000) and UVA2 at grade 15 (800);
    ''' 1002 brings UVA1 at grade 20 (500) and at grade 16 (300).
    ''' </summary>
    Public Sub New()
        oCld = HostDbProva.NuovoDb()
        Dim oApp As New CLE__APP
        oApp.Ditta = "PROVA"
        For Each s As String In {
            "INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhgruppouva) VALUES ('PROVA', 'UVA1', 'Sangiovese', 'C'), ('PROVA', 'UVA2', 'Trebbiano', 'N')",
            "INSERT INTO anagra (codditt, an_conto, an_descr1, an_descr2, an_tipo) VALUES ('PROVA', 1001, 'Rossi Mario', '', 'F'), ('PROVA', 1002, 'Bianchi Anna', '', 'F')",
            "INSERT INTO tabhhra (codditt, tb_codhhra, tb_deshhra) VALUES ('PROVA', 1, 'Centro Nord')",
            "INSERT INTO movhhconf (codditt, cu_anno, cu_conto, cu_codart, cu_gradouva, cu_qualitauva, cu_netto, cu_datareg) VALUES ('PROVA', 2026, 1001, 'UVA1', 20, 'O', 1000, '2026-09-10 00:00:00'), ('PROVA', 2026, 1002, 'UVA1', 20, 'O', 500, '2026-09-11 00:00:00'), ('PROVA', 2026, 1002, 'UVA1', 16, 'O', 300, '2026-09-12 00:00:00'), ('PROVA', 2026, 1001, 'UVA2', 15, 'O', 800, '2026-09-12 00:00:00')"}
            oCld.Execute(s)
        Next
        Dim obj As Object = Nothing, strErr As String = ""
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15STKG", "BE15STKG", obj, strErr, False, "", ""), strErr)
        oStkg = CType(obj, CLE15STKG)
        oStkg.Init(oApp, Nothing, Nothing, "TABANAZ", False, "", "")
        ' Output rows are read back with instid = 3.
        oStkg.lIITT = 3
    End Sub

    ''' <summary>
    ''' One string per output row in tt_riga order, as 'account article grade net', with grade and
    ''' net printed without decimals.
    ''' </summary>
    Private Function Righe() As String
        Return String.Join("|", oCld.OpenRecordset("SELECT tt_conto, tt_codart, tt_grado, tt_netto FROM tthhkggr WHERE instid = 3 ORDER BY tt_riga").Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0} {1} {2:0} {3:0}", r(0), r(1), r(2), r(3))))
    End Function

    <Fact>
    Public Sub RiepilogoPerUvaEGrado()
        ' With "1" accounts are merged (account 0) and rows are grouped by article and grade. UVA1
        ' grade 20 is 1000 + 500 = 1500, UVA1 grade 16 is 300, and UVA2 grade 15 is 800. The other
        ' arguments cover every account, grades 0–30, every article and the whole year.
        oStkg.CreazioneTabellaRiepilogo("1", 2026, 0, 999999, "T", 0, 30, "N", "", "ZZZ", #1/1/2026#, #12/31/2026#)
        Assert.Equal("0 UVA1 16 300|0 UVA1 20 1500|0 UVA2 15 800", Righe())
    End Sub

    <Fact>
    Public Sub FiltriDiGradoEGradoMedio()
        ' With "2" rows stay per account, and the grade range 18–30 drops the grade 16 and grade
        ' 15 deliveries.
        oStkg.CreazioneTabellaRiepilogo("2", 2026, 0, 999999, "T", 18, 30, "N", "", "ZZZ", #1/1/2026#, #12/31/2026#)
        Assert.Equal("1001 UVA1 20 1000|1002 UVA1 20 500", Righe())
        ' Clears the first run's rows so Righe sees only the second run.
        oCld.Execute("DELETE FROM tthhkggr")
        ' with the average grade the range is checked on each member's weighted mean (1002: 18.5)
        oStkg.CreazioneTabellaRiepilogo("2", 2026, 0, 999999, "T", 19, 30, "S", "", "ZZZ", #1/1/2026#, #12/31/2026#)
        ' 1002's weighted mean is (20 × 500 + 16 × 300) / 800 = 14800 / 800 = 18.5, below the new
        ' minimum of 19, so none of its rows remain.
        Assert.DoesNotContain("1002", Righe())
    End Sub

    <Fact>
    Public Sub FiltroDeiConti()
        ' The account range 1002–1002 keeps only 1002's two UVA1 rows, grade 16 before grade 20.
        oStkg.CreazioneTabellaRiepilogo("2", 2026, 1002, 1002, "T", 0, 30, "N", "", "ZZZ", #1/1/2026#, #12/31/2026#)
        Assert.Equal("1002 UVA1 16 300|1002 UVA1 20 500", Righe())
    End Sub

    <Fact>
    Public Sub ControlliDeiCodici()
        Dim strDescr As String = "", strErr As String = ""
        ' Area 1 exists and returns its description; area 7 and account 4242 do not exist; UVA2
        ' returns its article description.
        Assert.True(oStkg.edCentro_Validated(1, strDescr, strErr))
        Assert.Equal("Centro Nord", strDescr)
        Assert.False(oStkg.edCentro_Validated(7, strDescr, strErr))
        Assert.False(oStkg.edConto_Validated(4242, strDescr, strErr))
        Assert.True(oStkg.edCodart_Validated("UVA2", strDescr, strErr))
        Assert.Equal("Trebbiano", strDescr)
    End Sub
End Class
