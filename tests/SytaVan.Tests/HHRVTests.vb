Imports SytaVan
Imports Xunit

''' <summary>Vinification register prints (HHRV): form FRM15HHRV over CLE15HHRV and CLD15HHRV (the
''' shorter copy of CLD15HHRV is left out), from warehouse lines whose causal is flagged.</summary>
Public Class HHRVTests
    Implements IDisposable
    ' The forms read and write Italian dates.
    Private ReadOnly ciPrima As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    Private ReadOnly oCld As CLD__BASE
    Private ReadOnly oApp As New CLE__APP
    ''' <summary>
    ''' The entity under test, built in the constructor.
    ''' </summary>
    Private ReadOnly oHhrv As CLE15HHRV

    ''' <summary>
    ''' Causals 10 and 20 are flagged for the vinification register and 30 is not. The register
    ''' stands at row 7, last printed 30 June. Document 1 (10 March) loads 100 MOSTO. Document 2 (15
    ''' September) unloads 40 MOSTO, loads 15 VINO and loads 99 ACQUA under causal 30.
    ''' </summary>
    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        oCld = HostDbProva.NuovoDb()
        oApp.Ditta = "PROVA"
        For Each s As String In {
            "INSERT INTO tabcaum (tb_codcaum, tb_hhstvinif) VALUES (10, 'S'), (20, 'S'), (30, 'N')",
            "INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_progregvinif, tb_progdatavinif) VALUES ('PROVA', 1, 7, '2026-06-30 00:00:00')",
            "INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_datdoc, tm_numpar) VALUES ('PROVA', 'B', 2026, 'A', 1, '2026-03-10 00:00:00', 5), ('PROVA', 'B', 2026, 'A', 2, '2026-09-15 00:00:00', 6)",
            "INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_magaz, mm_quant, mm_hhstarvin, mm_hhmassavol) VALUES ('PROVA', 'B', 2026, 'A', 1, 1, 1, 100, 'N', 0), ('PROVA', 'B', 2026, 'A', 2, 1, 1, 40, 'N', 0), ('PROVA', 'B', 2026, 'A', 2, 2, 1, 15, 'N', 0), ('PROVA', 'B', 2026, 'A', 2, 3, 1, 99, 'N', 0)",
            "INSERT INTO keymag (codditt, km_tipork, km_anno, km_serie, km_numdoc, km_riga, km_magaz, km_codart, km_causale, km_carscar, km_aammgg, km_lotto) VALUES ('PROVA', 'B', 2026, 'A', 1, 1, 1, 'MOSTO', 10, 1, '2026-03-10 00:00:00', ''), ('PROVA', 'B', 2026, 'A', 2, 1, 1, 'MOSTO', 20, -1, '2026-09-15 00:00:00', ''), ('PROVA', 'B', 2026, 'A', 2, 2, 1, 'VINO', 10, 1, '2026-09-15 00:00:00', ''), ('PROVA', 'B', 2026, 'A', 2, 3, 1, 'ACQUA', 30, 1, '2026-09-15 00:00:00', '')"}
            oCld.Execute(s)
        Next
        Dim obj As Object = Nothing, strErr As String = ""
        ' Builds CLE15HHRV directly. strErr becomes the failure text of the assert.
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15HHRV", "BE15HHRV", obj, strErr, False, "", ""), strErr)
        oHhrv = CType(obj, CLE15HHRV)
        oHhrv.Init(oApp, Nothing, Nothing, "TABANAZ", False, "", "")
        ' Instance id for the work-table rows. The queries filter on instid = 5.
        oHhrv.lIITTrevi = 5
    End Sub

    <Fact>
    Public Sub RegistroDefinitivoRiepilogaEBloccaIMovimenti()
        Dim nArt As Integer, nTratt As Integer
        ' The period runs from July to December, so the March load counts as the previous balance.
        ' nArt and nTratt come back by reference.
        Assert.True(oHhrv.InserDatiTTHH0("DEF", 2026, "01/07/2026", "31/12/2026", nArt, nTratt))
        Dim dt As DataTable = oCld.OpenRecordset("SELECT tt_codart, tt_precedente, tt_carico, tt_scarico FROM tthhstvr WHERE instid = 5 ORDER BY tt_codart")
        ' MOSTO: 100 loaded before the period, 40 unloaded in it; VINO: 15 loaded; ACQUA's causal is not flagged
        Assert.Equal("MOSTO 100 0 40|VINO 0 15 0", String.Join("|", dt.Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0} {1:0} {2:0} {3:0}", r(0), r(1), r(2), r(3)))))
        ' Two detail rows for this instance.
        Assert.Equal(2L, CLng(oCld.OpenRecordset("SELECT COUNT(*) FROM tthhstvi WHERE instid = 5").Rows(0)(0)))
        ' 9 agrees with the register's row 7 plus the two detail rows.
        Assert.Equal(9, CInt(oCld.OpenRecordset("SELECT tb_progregvinif FROM tabhhdibe").Rows(0)(0)))
        ' Two lines are marked printed, which agrees with the in-period lines whose causal is
        ' flagged.
        Assert.Equal(2L, CLng(oCld.OpenRecordset("SELECT COUNT(*) FROM movmag WHERE mm_hhstarvin = 'S'").Rows(0)(0)))
        ' 1 September in month/day form. The marked lines are dated 15 September, so every mark
        ' clears.
        Assert.True(oHhrv.SbloccaMovimenti("PROVA", #9/1/2026#))
        Assert.Equal(0L, CLng(oCld.OpenRecordset("SELECT COUNT(*) FROM movmag WHERE mm_hhstarvin = 'S'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub FormDefinitivaPartiDallUltimaStampaEChiedeIReport()
        Dim frm As FRM15HHRV = Assert.IsType(Of FRM15HHRV)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15HHRV"))
        frm.Show()
        Application.DoEvents()
        ' Choosing this option fills the start date from the last print date.
        frm.opStampa1.Checked = True
        ' The 30 June date stored in TABHHDIBE, in Italian format.
        Assert.Equal("30/06/2026", frm.edDatini.Text)
        Dim strFile As String = IO.Path.Combine(oApp.RptDir, "reports.txt")
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        frm.tlbStampa.PerformClick()
        Dim strRep As String = IO.File.ReadAllText(strFile)
        Assert.Contains("BSVIRVIN.RPT", strRep)
        Assert.Contains("BSVIRVIR.RPT", strRep)
        ' PARTENZA carries the register's last row, 7.
        Assert.Contains("PARTENZA = '7'", strRep)
        Assert.Contains("DESAZ = 'PROVA'", strRep)
        ' the work tables are emptied after the print
        Assert.Equal(0L, CLng(oCld.OpenRecordset("SELECT COUNT(*) FROM tthhstvr").Rows(0)(0)))
        frm.Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restores the culture saved in ciPrima.
        Threading.Thread.CurrentThread.CurrentCulture = ciPrima
    End Sub
End Class
