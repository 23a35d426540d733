Imports SytaVan
Imports Xunit

''' <summary>Empties/deposit register (RVUO): entity CLE15RVUO (written for FRM15RVUO) over CLD15RVUO,
''' created as the form does (NTSIstanziaDll "BE15RVUO"), on a database file made by the test.</summary>
Public Class RVUOTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own database and entity
    ''' from the constructor.
    ''' </summary>
    Private ReadOnly oCld As CLD__BASE
    Private ReadOnly oRvuo As CLE15RVUO

    ''' <summary>
    ''' Account 1001 is charged for empties (an_vuoti 'S') and 1002 is not. The register progressive
    ''' starts at 120. The loop below adds four movements, all at price 2.5 and not yet registered
    ''' (mvv_flreg 'N').
    ''' </summary>
    Public Sub New()
        oCld = HostDbProva.NuovoDb()
        Dim oApp As New CLE__APP
        oApp.Ditta = "PROVA"
        For Each s As String In {
            "INSERT INTO anagra (codditt, an_conto, an_descr1, an_vuoti) VALUES ('PROVA', 1001, 'Bar Centrale', 'S')",
            "INSERT INTO anagra (codditt, an_conto, an_descr1, an_vuoti) VALUES ('PROVA', 1002, 'Enoteca Sud', 'N')",
            "INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'CASSA6', 'Cassa 6 bottiglie')",
            "INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_progregvuo) VALUES ('PROVA', 1, 120)"}
            oCld.Execute(s)
        Next
        ' Each entry is account|type|date|quantity. 1001 delivers 10 and returns 4 inside the
        ' period, 1002 delivers 7, and 1001's delivery of 3 falls before the period. The same date
        ' fills both document and registration date.
        For Each m As String In {"1001|C|2026-12-01|10", "1001|R|2026-12-05|4", "1002|C|2026-12-06|7", "1001|C|2026-11-20|3"}
            Dim p As String() = m.Split("|"c)
            oCld.Execute("INSERT INTO movhhvuo (codditt, mvv_tipork, mvv_anno, mvv_serie, mvv_numdoc, mvv_tipo, mvv_codart, mvv_conto, mvv_datdoc, mvv_datreg, mvv_quant, mvv_prezzo, mvv_flreg, mvv_tiporkfat, mvv_annfat, mvv_alffat, mvv_numfat)" &
                         String.Format(" VALUES ('PROVA', 'B', 2026, ' ', 1, '{1}', 'CASSA6', {0}, '{2} 00:00:00', '{2} 00:00:00', {3}, 2.5, 'N', ' ', 0, ' ', 0)", p(0), p(1), p(2), p(3)))
        Next
        Dim obj As Object = Nothing, strErr As String = ""
        ' The entity is built by name, as the form builds it; the error text becomes the assertion
        ' message.
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15RVUO", "BE15RVUO", obj, strErr), strErr)
        oRvuo = CType(obj, CLE15RVUO)
        Assert.True(oRvuo.Init(oApp, Nothing, Nothing, "TABANAZ", False, "", ""))
        ' The tests read the entity's output back with instid = 7, so this value and their queries
        ' must match.
        oRvuo.lIITT = 7
    End Sub

    ''' <summary>
    ''' Reads the first cell as a Long; a query that returns no rows throws.
    ''' </summary>
    Private Function Conta(ByVal strSQL As String) As Long
        Return CLng(oCld.OpenRecordset(strSQL).Rows(0)(0))
    End Function

    <Fact>
    Public Sub RegistroDefinitivoNumeraDalProgressivoEBloccaIMovimenti()
        ' With "DEF" only 1001's two in-period movements qualify: 1002 lacks the flag and the
        ' earlier delivery is out of range. They take rows 121 and 122 after the stored 120, the
        ' progressive is written back as 122, and both movements are flagged 'S'.
        Assert.True(oRvuo.InserDatiTTHH0("DEF", "01/12/2026", "31/12/2026"))
        Dim dt As DataTable = oCld.OpenRecordset("SELECT tt_riga, tt_conto, tt_tipo FROM tthhstvuo WHERE instid = 7 ORDER BY tt_riga")
        ' movements of December for accounts charged for empties (an_vuoti = 'S'), numbered from 121
        Assert.Equal({121, 122}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r!tt_riga)).ToArray())
        Assert.Equal(122, CInt(oCld.OpenRecordset("SELECT tb_progregvuo FROM tabhhdibe").Rows(0)(0)))
        Assert.Equal(2L, Conta("SELECT COUNT(*) FROM movhhvuo WHERE mvv_conto = 1001 AND mvv_flreg = 'S'"))
        ' unlocking from 05/12 frees the movements registered from that day on
        Assert.True(oRvuo.SbloccaMovimenti("PROVA", #12/5/2026#))
        Assert.Equal(1L, Conta("SELECT COUNT(*) FROM movhhvuo WHERE mvv_conto = 1001 AND mvv_flreg = 'S'"))
    End Sub

    <Fact>
    Public Sub RegistroValorizzaQuantitaPerPrezzo()
        ' Run with "PROVA" instead of "DEF", the values land in tthhstvuor: 10 × 2.5 = 25
        ' delivered and 4 × 2.5 = 10 returned.
        Assert.True(oRvuo.InserDatiTTHH0("PROVA", "01/12/2026", "31/12/2026"))
        Dim dt As DataTable = oCld.OpenRecordset("SELECT tt_valcons, tt_valresi FROM tthhstvuor WHERE instid = 7")
        ' 10 delivered and 4 returned at 2.50 each
        Assert.Equal("25|10", CDec(dt.Rows(0)!tt_valcons).ToString("0") & "|" & CDec(dt.Rows(0)!tt_valresi).ToString("0"))
    End Sub

    <Fact>
    Public Sub RiepilogoSaldoPrecedenteEMovimentiDelPeriodo()
        ' The account range 0–999999999 and the article range up to a string of z's take in every
        ' code. The earlier delivery becomes the single opening row, and the three period
        ' movements follow, this time including 1002. The first period row is numbered 600001.
        Assert.True(oRvuo.InserDatiTTHH1("R", #12/1/2026#, #12/31/2026#, 0, 999999999, "", "zzzzzzzzzzzzzzzzzz"))
        Dim dt As DataTable = oCld.OpenRecordset("SELECT tt_riga, tt_serie, tt_tipo, tt_conto, tt_quant FROM tthhstvuo WHERE instid = 7 ORDER BY tt_riga")
        ' one opening row (November: 3 delivered) and the period rows, by type and account
        Assert.Equal(4, dt.Rows.Count)
        Assert.Equal("A", CStr(dt.Rows(0)!tt_serie))
        Assert.Equal(3D, CDec(dt.Rows(0)!tt_quant))
        Assert.Equal(600001, CInt(dt.Rows(1)!tt_riga))
    End Sub

    <Fact>
    Public Sub ControlliDiContoEArticolo()
        Dim strDescr As String = "", strErr As String = ""
        ' A known account returns its description, an unknown one returns False with the error
        ' text, and 0 is accepted with an empty description; article codes are checked the same
        ' way.
        Assert.True(oRvuo.edConto_Validated(1001, strDescr, strErr))
        Assert.Equal("Bar Centrale", strDescr)
        Assert.False(oRvuo.edConto_Validated(4242, strDescr, strErr))
        Assert.Equal("Codice conto non corretto", strErr)
        Assert.True(oRvuo.edConto_Validated(0, strDescr, strErr))
        Assert.Equal("", strDescr)
        Assert.True(oRvuo.edCodart_Validated("CASSA6", strDescr, strErr))
        Assert.False(oRvuo.edCodart_Validated("NOPE", strDescr, strErr))
        Assert.Equal("Codice articolo non corretto", strErr)
    End Sub
    ''' <summary>
    ''' Drives the definitive run through the form. reports.txt is deleted first, so only this
    ''' click's entries are read. The file must then name both reports and the DEF formula, and
    ''' 1001's two movements end up flagged as in the entity test.
    ''' </summary>
    <Fact>
    Public Sub RegistroDefinitivoDalFormStampaERegistraIReport()
        Dim oMenu As New CLE__MENU(oRvuo.oApp)
        Dim frm As FRM15RVUO = Assert.IsType(Of FRM15RVUO)(HostStart.ApriForm(oMenu, "FRM15RVUO"))
        frm.Show()
        ' DoEvents lets the window messages queued by showing the form run before the fields are
        ' set.
        Application.DoEvents()
        frm.cbTipoStampa.SelectedIndex = 3
        frm.opStampa1.Checked = True
        frm.edDatini.Text = "01/12/2026"
        frm.edDatfin.Text = "31/12/2026"
        Dim strFile As String = IO.Path.Combine(oRvuo.oApp.RptDir, "reports.txt")
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        frm.tlbStampa.PerformClick()
        Dim strRep As String = IO.File.ReadAllText(strFile)
        Assert.Contains("bsvirevu.rpt", strRep)
        Assert.Contains("bsvirevr.rpt", strRep)
        Assert.Contains("PROVADEF = 'DEF'", strRep)
        Assert.Equal(2L, Conta("SELECT COUNT(*) FROM movhhvuo WHERE mvv_conto = 1001 AND mvv_flreg = 'S'"))
        frm.Dispose()
    End Sub
End Class
