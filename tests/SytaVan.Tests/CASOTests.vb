Imports SytaVan
Imports Xunit

''' <summary>Members' share capital (CLE15CASO / CLD15CASO, FRM15CASO) and members' invoices (FRM15FASO, CLE15FASO / CLD15FASO).</summary>
Public Class CASOTests
    ''' <summary>
    ''' Seeds the data every CASO test needs and returns the entity bound to it. It adds two members
    ''' of an_tipo 'F', account 5001 of an_tipo 'S' for use as sottoconto, and the member register,
    ''' where 101 has capital 100 and 102 has none. It also adds deliveries: 101 delivers 1000 + 850
    ''' kg in the year processed, while 102 delivers only in the year before. It is Friend so the
    ''' form test can reuse it.
    ''' </summary>
    Friend Function Caso(ByVal oCld As CLD__BASE, ByVal oApp As CLE__APP) As CLE15CASO
        oCld.Execute("INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo) VALUES ('PROVA', 101, 'Rossi Mario', 'F'); INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo) VALUES ('PROVA', 102, 'Verdi Anna', 'F')")
        oCld.Execute("INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo) VALUES ('PROVA', 5001, 'Capitale sociale', 'S')")
        ' Member 102 gets no an_capsoc at all, yet the storico test expects it to read 0
        ' afterwards, not null.
        oCld.Execute("INSERT INTO tabhhsoci (codditt, an_conto, an_capsoc) VALUES ('PROVA', 101, 100); INSERT INTO tabhhsoci (codditt, an_conto) VALUES ('PROVA', 102)")
        oCld.Execute("INSERT INTO movhhconf (codditt, cu_anno, cu_conto, cu_codart, cu_netto) VALUES ('PROVA', 2026, 101, 'UVA1', 1000); INSERT INTO movhhconf (codditt, cu_anno, cu_conto, cu_codart, cu_netto) VALUES ('PROVA', 2026, 101, 'UVA2', 850)")
        oCld.Execute("INSERT INTO movhhconf (codditt, cu_anno, cu_conto, cu_codart, cu_netto) VALUES ('PROVA', 2025, 102, 'UVA1', 400)")
        Dim o As Object = Nothing, strErr As String = ""
        Assert.True(NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15CASO", "BE15CASO", o, strErr), strErr)
        Dim oCle As CLE15CASO = CType(o, CLE15CASO)
        Assert.True(oCle.Init(oApp, Nothing, Nothing, "", False, "", ""))
        oCle.strDittaCorrente = "PROVA"
        Return oCle
    End Function

    <Fact>
    Public Sub ElaboraQuoteThenAggiornaStorico()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oCle As CLE15CASO = Caso(oCld, New CLE__APP With {.Ditta = "PROVA"})
        ' The arguments are the year, the member range 0 to 999999999, sottoconto 5001 and the
        ' euros per kg; on failure, the app's collected messages become the assertion text.
        Assert.True(oCle.ElaboraQuote(2026, 0, 999999999, 5001, 0.0125D), String.Join("|", CLE__APP.AppCorrente.Messaggi))
        Assert.True(oCle.ElaboraQuote(2026, 0, 999999999, 5001, 0.0125D))   ' a second run replaces the quotas
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT * FROM hhcapitalesociale ORDER BY cs_conto")
        ' There are still two rows after two runs, so the second run replaced the first run's rows
        ' instead of adding to them. Member 102, with no delivery in the year, still gets a row.
        Assert.Equal(2, dtt.Rows.Count)
        ' Both varieties add up: 1000 + 850 = 1850 kg for member 101.
        Assert.Equal(1850D, CDec(dtt.Rows(0)!cs_kg))
        Assert.Equal(23.13D, CDec(dtt.Rows(0)!cs_quota))   ' 1850 kg x 0.0125 = 23.125, halves away from zero
        Assert.Equal(0D, CDec(dtt.Rows(1)!cs_quota))
        Assert.Equal(5001, CInt(dtt.Rows(1)!cs_codsc))

        ' Adds the year's quota to each member's capital. Member 101 goes from 100 to 100 + 23.13
        ' = 123.13 and keeps 23.13 as an_quotaanno; member 102, with null capital and a zero
        ' quota, ends at 0.
        Assert.True(oCle.AggiornaStorico(2026, 0, 999999999, 5001, 0.0125D), String.Join("|", CLE__APP.AppCorrente.Messaggi))
        dtt = oCld.OpenRecordset("SELECT an_conto, an_quotaanno, an_capsoc FROM tabhhsoci ORDER BY an_conto")
        Assert.Equal(23.13D, CDec(dtt.Rows(0)!an_quotaanno))
        Assert.Equal(123.13D, CDec(dtt.Rows(0)!an_capsoc))
        Assert.Equal(0D, CDec(dtt.Rows(1)!an_capsoc))
    End Sub

    <Fact>
    Public Sub RiepilogoPerMemberAndVariety()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oCle As CLE15CASO = Caso(oCld, New CLE__APP With {.Ditta = "PROVA"})
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'UVA1', 'Barbera'); INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'UVA2', 'Nebbiolo')")
        ' Instance id of the work table tthhkggr; the query below reads only rows with instid 7,
        ' which keeps this run's rows apart from any other's.
        oCle.lIITT = 7
        oCle.CreazioneTabellaRiepilogo("2", 2026, 0, 999999999, "T")
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT tt_riga, tt_conto, tt_codart, tt_descr1, tt_netto FROM tthhkggr WHERE instid = 7 ORDER BY tt_riga")
        ' Both rows belong to member 101, because 102's only delivery falls in the previous year
        ' and is left out.
        Assert.Equal(2, dtt.Rows.Count)
        Assert.Equal("UVA1|Rossi Mario", dtt.Rows(0)!tt_codart & "|" & dtt.Rows(0)!tt_descr1)
        Assert.Equal(101, CInt(dtt.Rows(1)!tt_conto))
        Assert.Equal(850D, CDec(dtt.Rows(1)!tt_netto))           ' only 2026's deliveries, by member and variety
    End Sub

    <Fact>
    Public Sub RiepilogoOnlyOfTheCompanyAndTheMembersAsked()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oCle As CLE15CASO = Caso(oCld, New CLE__APP With {.Ditta = "PROVA"})
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'UVA1', 'Barbera'); INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'UVA2', 'Nebbiolo')")
        ' Adds two deliveries that must not appear: one of another company for member 101, and one
        ' of member 102, who is outside the range 101..101 asked for below.
        oCld.Execute("INSERT INTO movhhconf (codditt, cu_anno, cu_conto, cu_codart, cu_netto) VALUES ('ALTRA', 2026, 101, 'UVA1', 5000); INSERT INTO movhhconf (codditt, cu_anno, cu_conto, cu_codart, cu_netto) VALUES ('PROVA', 2026, 102, 'UVA1', 300)")
        oCle.lIITT = 7
        oCle.CreazioneTabellaRiepilogo("3", 2026, 101, 101, "T")
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT tt_conto, tt_codart, tt_netto FROM tthhkggr WHERE instid = 7 ORDER BY tt_riga")
        ' Each row is written as member, variety and net with no decimals; ALTRA's 5000 kg or
        ' member 102's 300 kg would each add an entry to the string.
        Assert.Equal("101 UVA1 1000|101 UVA2 850", String.Join("|", dtt.Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0} {1} {2:0}", r(0), r(1), r(2)))))
    End Sub

    <Fact>
    Public Sub ValidatorsOfTheCasoForm()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oCle As CLE15CASO = Caso(oCld, New CLE__APP With {.Ditta = "PROVA"})
        ' strDes and strErr are ByRef outputs shared by every call below, so each assertion checks
        ' what the latest call wrote into them.
        Dim strDes As String = "", strErr As String = ""
        Assert.False(oCle.edEuroKg_Validated(0D, strDes, strErr))
        Assert.Equal("Inserire un importo diverso da zero.", strErr)
        Assert.True(oCle.edEuroKg_Validated(-1D, strDes, strErr))     ' only zero is refused
        Assert.True(oCle.edConto_Validated(101, strDes, strErr))
        Assert.Equal("Rossi Mario", strDes)
        Assert.True(oCle.edConto_Validated(0, strDes, strErr))
        Assert.Equal("", strDes)
        ' 5001 is seeded with an_tipo 'S' and 101 with 'F'. The member validator refuses 5001 and
        ' the sottoconto validator refuses 101, each with its own message.
        Assert.False(oCle.edConto_Validated(5001, strDes, strErr))     ' a sottoconto is no member
        Assert.Equal("Codice conferente non corretto", strErr)
        Assert.True(oCle.edSottoconto_Validated(5001, strDes, strErr))
        Assert.Equal("Capitale sociale", strDes)
        Assert.False(oCle.edSottoconto_Validated(101, strDes, strErr))
        Assert.Equal("Codice sottoconto non corretto", strErr)
    End Sub
End Class

Public Class CASOFormTests
    <Fact>
    Public Sub CasoFormElaboraAggiornaStampa()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim oCle As CLE15CASO = New CASOTests().Caso(oCld, oApp)
        ' tabanaz's tb_escomp is where the form takes the default year that edAnno shows.
        oCld.Execute("INSERT INTO tabanaz (codditt, tb_escomp) VALUES ('PROVA', 2026)")
        ' The form is opened by name through the host, with a menu object built on oApp, so the
        ' messages and queued answers the test uses are oApp's.
        Dim frm As FRM15CASO = CType(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15CASO"), FRM15CASO)
        frm.Show()
        Assert.Equal("2026", frm.edAnno.Text)
        frm.ElaboraQuote()                                   ' no sottoconto yet: refused
        ' Errors reach oApp.Messaggi with an "ERR: " prefix, and Last is the one this call just
        ' produced.
        Assert.Equal("ERR: Inserire un sottoconto valido", oApp.Messaggi.Last)
        frm.edSottoconto.Text = "5001"
        frm.edEuroKg.Text = "0.0125"
        frm.ElaboraQuote()
        Assert.Equal(23.13D, CDec(oCld.OpenRecordset("SELECT cs_quota FROM hhcapitalesociale WHERE cs_conto = 101").Rows(0)(0)))
        ' The queued Yes answers the confirmation the form asks for before it updates the members'
        ' capital.
        oApp.Risposte.Enqueue(DialogResult.Yes)
        frm.AggiornaStorico()
        Assert.Equal(123.13D, CDec(oCld.OpenRecordset("SELECT an_capsoc FROM tabhhsoci WHERE an_conto = 101").Rows(0)(0)))
        ' Each print appends its report name to reports.txt in RptDir; deleting the file first
        ' means the checks below see only this test's prints.
        If IO.File.Exists(oApp.RptDir & "/reports.txt") Then IO.File.Delete(oApp.RptDir & "/reports.txt")
        frm.tlbStampa.PerformClick()
        Assert.Contains("BSVICASO.RPT", IO.File.ReadAllText(oApp.RptDir & "/reports.txt"))
        ' The log is not cleared between the two prints, so this check passes only because the
        ' second click adds BSVICASA.RPT.
        frm.tlbStampa2.PerformClick()                            ' the members' capital
        Assert.Contains("BSVICASA.RPT", IO.File.ReadAllText(oApp.RptDir & "/reports.txt"))
        frm.Close()
    End Sub
End Class

Public Class FASOTests
    <Fact>
    Public Sub FasoFormFiltersAndPrints()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        oCld.Execute("INSERT INTO tabanaz (codditt, tb_escomp) VALUES ('PROVA', 2026)")
        ' Each string completes the VALUES list in column order: year, advance, member, name,
        ' document number, type and total. Two invoices belong to advance '1', and one, with a
        ' total of 0, belongs to 'S'.
        For Each s As String In {"2026, '1', 101, 'Rossi Mario', 1, 'A', 1100", "2026, '1', 102, 'Verdi Anna', 2, 'F', 440", "2026, 'S', 101, 'Rossi Mario', 3, 'A', 0"}
            oCld.Execute("INSERT INTO hhtestatafatture (codditt, ft_anno, ft_acconto, ft_codana, ft_descr1, ft_numdoc, ft_tipo, ft_totale) VALUES ('PROVA', " & s & ")")
        Next
        ' The form is typed Object, so its members (dcTabe, cbAcconto and the toolbar buttons) are
        ' reached by late binding.
        Dim frm As Object = HostStart.ApriForm(New CLE__MENU(oApp), "FRM15FASO")
        frm.Show()
        Assert.Equal(String.Join("|", oApp.Messaggi), "")
        Assert.Equal(2, frm.dcTabe.Count)                      ' year 2026, first advance
        frm.dcTabe.Position = 1
        Dim strLog As String = IO.Path.Combine(oApp.RptDir, "reports.txt")
        If IO.File.Exists(strLog) Then IO.File.Delete(strLog)
        frm.tlbStampa.PerformClick()                             ' the focused member's invoices
        Assert.Contains("FATTURA001.RPT (BS15ELFA/Reports1)", IO.File.ReadAllText(strLog))
        Assert.Contains("{hhTestataFatture.ft_codana}=102", IO.File.ReadAllText(strLog))
        CType(frm.dcTabe.Current, DataRowView)!ft_assegno = "ASS-102"    ' after a print the grid's rows are still saved
        frm.tlbSalva.PerformClick()
        Assert.Equal("ASS-102", oCld.OpenRecordset("SELECT ft_assegno FROM hhtestatafatture WHERE ft_codana = 102").Rows(0)(0))
        frm.cbAcconto.SelectedIndex = 4                          ' balance: one invoice of total 0
        Assert.Equal(1, frm.dcTabe.Count)
        frm.tlbStampa.PerformClick()
        Assert.Contains("FATTURANEGATIVA.RPT", IO.File.ReadAllText(strLog))
        oApp.Risposte.Enqueue(DialogResult.Yes)
        frm.tlbCancella.PerformClick()                           ' and deleted
        Assert.Equal(0, oCld.OpenRecordset("SELECT * FROM hhtestatafatture WHERE ft_acconto = 'S'").Rows.Count)
        frm.tlbStampaVideo2.PerformClick()                       ' the summary, on screen
        ' The log line records the report, entity and report key, company, title and destination;
        ' the doubled quotes are VB string escapes.
        Assert.Contains("BSVIRIFA.RPT (BS15FASO/Reports1) ditta PROVA titolo ""Riepilogo fatture"" destinazione video", IO.File.ReadAllText(strLog))
        frm.Close()
    End Sub
End Class
