Imports System.IO
Imports SytaVan
Imports Xunit

''' <summary>CLD15ELFA + CLE15ELFA: member invoices (HHTESTATAFATTURE), advances, balance, cheques.</summary>
Public Class ELFATests
    ''' <summary>
    ''' Company year 2026 and two members. Member 101 has VAT code 10, self-invoice 'A' and is paid
    ''' by cheque. Member 102 has VAT 4, invoice 'F' and no cheque. The deliveries carry totals
    ''' 3000/10000 and 1000/2500, and only 101 has penalty 50, withholding 20 and share capital 30.
    ''' </summary>
    Private Shared ReadOnly strDati As String() = {
        "INSERT INTO tabanaz (codditt, tb_azrags1, tb_escomp) VALUES ('PROVA', 'Cantina Prova', 2026)",
        "INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo) VALUES ('PROVA', 101, 'Rossi Mario', 'F'), ('PROVA', 102, 'Bianchi Anna', 'F')",
        "INSERT INTO tabhhsoci (codditt, an_conto, an_codiva, an_fattauto, an_assegno) VALUES ('PROVA', 101, '10', 'A', 'S'), ('PROVA', 102, '4', 'F', 'N')",
        "INSERT INTO tabciva (codditt, tb_codciva, tb_aliq) VALUES ('PROVA', 10, 10), ('PROVA', 4, 4)",
        "INSERT INTO movhhconf (codditt, cu_anno, cu_centro, cu_numreg, cu_conto, cu_netto, cu_totale1, cu_totale0, cu_flagcontolavoro) VALUES " &
        "('PROVA', 2026, 1, 1, 101, 1000, 3000, 10000, 'N'), ('PROVA', 2026, 1, 2, 102, 500, 1000, 2500, 'N')",
        "INSERT INTO hhpenalita (codditt, pe_anno, pe_conto, pe_importopenale) VALUES ('PROVA', 2026, 101, 50)",
        "INSERT INTO hhtrattenute (codditt, tr_anno, tr_conto, tr_importo) VALUES ('PROVA', 2026, 101, 20)",
        "INSERT INTO hhcapitalesociale (codditt, cs_anno, cs_conto, cs_quota) VALUES ('PROVA', 2026, 101, 30)"}
    ''' <summary>
    ''' The reply given to any question the entity asks through RemoteEvent.
    ''' </summary>
    Private strRisposta As String = ""
    ''' <summary>
    ''' Each event is stored as "TipoEvento: Message", so the question type can be checked.
    ''' </summary>
    Private ReadOnly lMsg As New List(Of String)

    Private Function Elfa() As CLE15ELFA
        ' Entita runs strDati on a new database and returns CLE15ELFA over HHTESTATAFATTURE.
        Dim o As CLE15ELFA = Entita(Of CLE15ELFA)("BE15ELFA", "HHTESTATAFATTURE", strDati)
        AddHandler o.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs)
                                      lMsg.Add(e.TipoEvento & ": " & e.Message)
                                      ' Setting RetValue is how a yes/no question gets strRisposta
                                      ' as its answer.
                                      e.RetValue = strRisposta
                                  End Sub
        Return o
    End Function

    <Fact>
    Public Sub AdvanceThenBalance()
        Dim o As CLE15ELFA = Elfa()
        Dim n As Integer
        ' Phase "1" is the first advance for members 0 to 999999999, and n returns the number of
        ' invoices written. Here that is 2, one per member.
        Assert.True(o.Elabora(2026, "1", False, 0, 999999999, #12/10/2026#, n))
        Assert.Equal(2, n)
        ' Member 101's advance is cu_totale1 3000 plus 10% VAT, which gives 3300.
        Assert.Equal(3300D, CDec(Valore(o, "SELECT ft_totale FROM hhtestatafatture WHERE ft_codana = 101 AND ft_acconto = '1'")))
        ' The invoice type follows an_fattauto, so 'A' for member 101.
        Assert.Equal("A", Valore(o, "SELECT ft_tipo FROM hhtestatafatture WHERE ft_codana = 101"))
        ' advances count for the balance once numbered (by another program)
        o.ocldBase.Execute("UPDATE hhtestatafatture SET ft_numdoc = ft_codana")
        ' Phase "S" builds the balance invoices.
        Assert.True(o.Elabora(2026, "S", False, 0, 999999999, #12/20/2026#, n))
        Dim r As DataRow = o.ocldBase.OpenRecordset("SELECT * FROM hhtestatafatture WHERE ft_codana = 101 AND ft_acconto = 'S'").Rows(0)
        ' Worked case for 101: 10000 taxable, minus the 3000 advance, gives 7000. VAT at 10% is
        ' 700, so the total is 7700. Penalty, withholding and share capital are copied as 50, 20
        ' and 30 and do not change the total.
        Assert.Equal({10000D, -3000D, 7000D, 700D, 7700D, 50D, 20D, 30D},
                     {r("ft_imponibile"), r("ft_acconto1"), r("ft_imponibile_totale"), r("ft_iva"), r("ft_totale"), r("ft_penalita"), r("ft_trattenute"), r("ft_capitalesociale")}.Select(Function(v) CDec(v)).ToArray())
        ' Member 102: 2500 - 1000 = 1500, plus 4% VAT of 60, gives 1560.
        Assert.Equal(1560D, CDec(Valore(o, "SELECT ft_totale FROM hhtestatafatture WHERE ft_codana = 102 AND ft_acconto = 'S'")))

        ' printing reads the invoices of the range; cheques for members paid by cheque
        Assert.True(o.LeggeFatture(2026, "S", 0, 999999999))
        Assert.Equal(2, o.dsShared.Tables("HHTESTATAFATTURE").Rows.Count)
        ' True because member 101 is paid by cheque and has no cheque number yet.
        Assert.True(o.LeggeAssegni(2026, "S", 0, 999999999))
        ' Numbering starts at 500 and only member 101 takes a number.
        Assert.True(o.AggiornaNumeroAssegno(2026, "S", 0, 999999999, 500))
        Assert.Equal("500", Valore(o, "SELECT ft_assegno FROM hhtestatafatture WHERE ft_codana = 101 AND ft_acconto = 'S'"))
        ' Once the cheque has a number, LeggeAssegni finds nothing and returns False.
        Assert.False(o.LeggeAssegni(2026, "S", 0, 999999999))
    End Sub

    <Fact>
    Public Sub RebuildAskedAndMistakes()
        Dim o As CLE15ELFA = Elfa()
        Dim n As Integer
        ' Only member 101. The result is not checked; this run just leaves an invoice in place.
        o.Elabora(2026, "1", False, 101, 101, #12/10/2026#, n)
        ' Spoils the total so that a later rebuild can be seen.
        o.ocldBase.Execute("UPDATE hhtestatafatture SET ft_totale = 1")
        ' existing invoices: "NO" keeps them, "YES" rebuilds them
        strRisposta = "NO"
        ' With invoices already there, the entity asks first. "NO" keeps them and Elabora still
        ' returns True.
        Assert.True(o.Elabora(2026, "1", False, 101, 101, #12/10/2026#, n))
        ' The question is the first event raised, of type MSG_YESNO.
        Assert.StartsWith("MSG_YESNO: Attenzione fatture", lMsg(0))
        Assert.Equal(1D, CDec(Valore(o, "SELECT ft_totale FROM hhtestatafatture")))
        strRisposta = "YES"
        Assert.True(o.Elabora(2026, "1", False, 101, 101, #12/10/2026#, n))
        Assert.Equal(3300D, CDec(Valore(o, "SELECT ft_totale FROM hhtestatafatture")))
        ' member codes: 0 is "none", an unknown code is refused
        Dim strDes As String = "", strErr As String = ""
        ' A known member code fills strDes from anagra.
        Assert.True(o.edConto_Validated(102, strDes, strErr))
        Assert.Equal("Bianchi Anna", strDes)
        Assert.False(o.edConto_Validated(555, strDes, strErr))
        Assert.Equal("Codice conferente non corretto", strErr)
        ' strDes and strErr are not checked for code 0; only the True result is.
        Assert.True(o.edConto_Validated(0, strDes, strErr))
        ' nothing to print for another year
        Assert.False(o.LeggeFatture(2025, "1", 0, 999999999))
    End Sub

    <Fact>
    Public Sub WrongArticleKeepsTheDescription()
        ' The same entity is opened on table HHPRZGRADO, with article UVA1 added.
        Dim o As CLE15ELFA = Entita(Of CLE15ELFA)("BE15ELFA", "HHPRZGRADO", strDati)
        o.ocldBase.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'UVA1', 'Barbera')")
        Dim ds As DataSet = Nothing
        Assert.True(o.Apri("PROVA", ds))
        Dim r As DataRow = ds.Tables("HHPRZGRADO").Rows.Add()
        r!gp_codart = "UVA1"
        ' UVA9 is unknown, so both code and description keep the UVA1 values.
        r!gp_codart = "UVA9"
        Assert.Equal("UVA1|Barbera", r!gp_codart & "|" & r!gp_descr)
    End Sub

    <Fact>
    Public Sub FormGeneraEStampa()
        Dim oCld As CLD__BASE = NuovoDb()
        For Each str As String In strDati
            oCld.Execute(str)
        Next
        Dim oMenu As New CLE__MENU(New CLE__APP With {.Ditta = "PROVA"})
        ' The log's length before the test, so only this test's report lines are read (Substring
        ' further down).
        Dim nLog As Long = If(File.Exists(oMenu.ReportLogFile), New FileInfo(oMenu.ReportLogFile).Length, 0)
        Using frm As FRM15ELFA = CType(HostStart.ApriForm(oMenu, "FRM15ELFA"), FRM15ELFA)
            frm.Show()
            ' the year comes from the company (TABANAZ); first advance, all members
            Assert.Equal("2026", Ctl(frm, "edAnno").Text)
            ' The toolbar handler is called directly; it uses neither argument.
            frm.tlbElabora_ItemClick(Nothing, Nothing)
            Assert.Equal("2", Ctl(frm, "edNumeroFatture").Text)
            frm.Stampa(0)
        End Using
        ' The completion message stays in the app's messages after the form is disposed.
        Assert.Contains("INFO: Elaborazione completata", oMenu.App.Messaggi)
        ' one report per invoice: self-invoice for the member with an_fattauto 'A', invoice for 'F'
        Dim strLog As String = File.ReadAllText(oMenu.ReportLogFile).Substring(CInt(nLog))
        Assert.Contains("report AUTOFATTURA001.RPT", strLog)
        Assert.Contains("report FATTURA001.RPT", strLog)
        ' The report selection limits the invoice to member 102.
        Assert.Contains("{hhTestataFatture.ft_codana}=102", strLog)
    End Sub
End Class
