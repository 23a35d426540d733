Imports SytaVan
Imports Xunit

''' <summary>MCR register prints (HHRC): form FRM15HHRC over CLE15HHRC (written for it) and
''' CLD15HHRC. The fill of the work tables is the stored procedure SPStampaMCR, which SQLite
''' can't run: the job stops there and the reports are still requested.</summary>
Public Class HHRCTests
    Implements IDisposable
    ' The forms read and write Italian dates.
    Private ReadOnly ciPrima As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    ''' <summary>
    ''' Fresh for each test from the constructor. It is used to read the movmag marks back.
    ''' </summary>
    Private ReadOnly oCld As CLD__BASE
    Private ReadOnly oApp As New CLE__APP

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own database. It holds
    ''' warehouse 1 and two 'B' documents dated 10 March and 15 September 2026, each with one line
    ''' already marked 'S'.
    ''' </summary>
    Public Sub New()
        ' Set before any date is parsed. Dispose puts the previous culture back.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        oCld = HostDbProva.NuovoDb()
        oApp.Ditta = "PROVA"
        For Each s As String In {
            "INSERT INTO tabmaga (codditt, tb_codmaga, tb_desmaga) VALUES ('PROVA', 1, 'Cantina')",
            "INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_datdoc) VALUES ('PROVA', 'B', 2026, 'A', 1, '2026-03-10 00:00:00'), ('PROVA', 'B', 2026, 'A', 2, '2026-09-15 00:00:00')",
            "INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_hhstarmcr) VALUES ('PROVA', 'B', 2026, 'A', 1, 1, 'S'), ('PROVA', 'B', 2026, 'A', 2, 1, 'S')"}
            oCld.Execute(s)
        Next
    End Sub

    <Fact>
    Public Sub StampaSiFermaAllaStoredProcedureEChiedeIReport()
        Dim frm As FRM15HHRC = Assert.IsType(Of FRM15HHRC)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15HHRC"))
        frm.Show()
        Application.DoEvents()
        ' Read under it-IT, so this is 1 January.
        frm.edDatini.Text = "01/01/2026"
        frm.edmagaz.Text = "1"
        frm.ckRiepilogo.Checked = True
        ' The request log sits in oApp.RptDir. Deleting it first leaves only this print's
        ' requests.
        Dim strFile As String = IO.Path.Combine(oApp.RptDir, "reports.txt")
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        ' Even though the work-table fill stops, both report requests reach the log.
        frm.tlbStampa.PerformClick()
        Dim strRep As String = IO.File.ReadAllText(strFile)
        Assert.Contains("BSVIMMCR.RPT", strRep)
        Assert.Contains("BSVIRMCR.RPT", strRep)
        ' Both formula values carry the company code from oApp.Ditta.
        Assert.Contains("PROVADEF = 'PROVA'", strRep)
        Assert.Contains("DESAZ = 'PROVA'", strRep)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub MagazzinoESbloccoDeiMovimenti()
        Dim obj As Object = Nothing, strErr As String = ""
        ' Builds CLE15HHRC from its assembly names without the form. obj receives the instance and
        ' strErr receives any error.
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15HHRC", "BE15HHRC", obj, strErr))
        Dim oHhrc As CLE15HHRC = CType(obj, CLE15HHRC)
        oHhrc.Init(oApp, Nothing, Nothing, "TABANAZ")
        Dim strDescr As String = ""
        ' Warehouse 1 is seeded, so the check passes and returns its description through strDescr.
        Assert.True(oHhrc.edMagaz_Validated(1, strDescr, strErr))
        Assert.Equal("Cantina", strDescr)
        Assert.False(oHhrc.edMagaz_Validated(9, strDescr, strErr))
        Assert.Equal("Codice magazzino '9' inesistente", strErr)
        ' False is expected because the fill stops at the stored procedure.
        Assert.False(oHhrc.InserDatiTTHH0("PROVA", 1, "01/01/2026", "31/12/2026"))
        ' The VB date literal is month/day, so this is 1 September whatever the culture.
        Assert.True(oHhrc.SbloccaMovimenti("PROVA", #9/1/2026#))
        ' Rows are ordered by document. Document 1 (10 March) keeps 'S'. Document 2 (15 September,
        ' on or after the unlock date) drops to 'N'.
        Assert.Equal("S N", String.Join(" ", oCld.OpenRecordset("SELECT mm_hhstarmcr FROM movmag ORDER BY mm_numdoc").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
    End Sub

    ''' <summary>
    ''' Restores the culture saved in ciPrima so later tests run under it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = ciPrima
    End Sub
End Class
