Imports SytaVan
Imports Xunit

''' <summary>MOCA (with the TABHHPAMC parameters of FRM15PAMC): winery movements from the grape deliveries,
''' FRM15MOCA over CLE15MOCA/CLD15MOCA and the host's document entity, opened as the host start opens it.</summary>
Public Class MOCATests
    ''' <summary>
    ''' Seed data that Apri runs into each new database: company PROVA, members 1001 and 1002, the
    ''' grape and product articles, centre 1, two tanks of capacity 5000, warehouse 1, causale 1
    ''' with existence +1 and causale 2 with -1, and a TABHHPAMC row for UVA01 only. It also adds
    ''' four deliveries, three in centre 1 and one in centre 2, and numbering rows for series ' ' at
    ''' 100 and series P at 500. The closing updates make MOSTO01 and VINO01 kept by lot, and VINO01
    ''' also by location.
    ''' </summary>
    Private Const DATI As String = "
INSERT INTO tabanaz (codditt, tb_azrags1, tb_escomp) VALUES ('PROVA', 'Cantina Sociale di Prova', 2026);
INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo) VALUES ('PROVA', 1001, 'Rossi Mario', 'F');
INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo) VALUES ('PROVA', 1002, 'Bianchi Luca', 'F');
INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo) VALUES ('PROVA', 2000, 'Cantina - conto magazzino', 'F');
INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'UVA01', 'Uva Barbera', 'KG');
INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'UVA02', 'Uva Moscato', 'KG');
INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'PIGIATO01', 'Pigiato Barbera', 'KG');
INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'MOSTO01', 'Mosto Barbera', 'L');
INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'VINO01', 'Vino Barbera', 'L');
INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'VINACCIA', 'Vinaccia', 'KG');
INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'FECCIA', 'Feccia', 'KG');
INSERT INTO tabhhra (codditt, tb_codhhra, tb_deshhra) VALUES ('PROVA', 1, 'Centro raccolta Nord');
INSERT INTO tabhhva (codditt, tb_codhhva, tb_deshhva, tb_capacita) VALUES ('PROVA', 1, 'Vasca acciaio 1', 5000);
INSERT INTO tabhhva (codditt, tb_codhhva, tb_deshhva, tb_capacita) VALUES ('PROVA', 2, 'Vasca acciaio 2', 5000);
INSERT INTO tabmaga (codditt, tb_codmaga, tb_desmaga, tb_magconto) VALUES ('PROVA', 1, 'Cantina', 2000);
INSERT INTO tabtpbf (codditt, tb_codtpbf, tb_destpbf, tb_tmagazz) VALUES ('PROVA', 1, 'Carico uve', 1);
INSERT INTO tabtpbf (codditt, tb_codtpbf, tb_destpbf, tb_tmagazz) VALUES ('PROVA', 2, 'Produzione cantina', 1);
INSERT INTO tabcaum (tb_codcaum, tb_descaum, tb_esist) VALUES (1, 'Carico', 1);
INSERT INTO tabcaum (tb_codcaum, tb_descaum, tb_esist) VALUES (2, 'Scarico', -1);
INSERT INTO tabhhpamc (codditt, pmc_codart, pmc_tipobf, pmc_tipobfproduzione, pmc_tipobfpigiatura, pmc_tipobfsfecciatura, pmc_tipobfsvinatura, pmc_acquisto,
  pmc_pigiatura, pmc_pigiatocod, pmc_pigiatocausale, pmc_pigiatocausalecar, pmc_mostocod, pmc_mostocausalecar, pmc_mostogiorni, pmc_massavol, pmc_massavolmpf,
  pmc_vinacciacod, pmc_vinacciacausale, pmc_vinacciaperc, pmc_vinacciagiorni, pmc_vinocod, pmc_vinocausale, pmc_vinofercod, pmc_vinofercausale, pmc_vinofercausalecar, pmc_vinofergiorni,
  pmc_feccia1cod, pmc_feccia1causale, pmc_feccia1perc, pmc_feccia1giorni, pmc_feccia2cod, pmc_feccia2causale, pmc_feccia2perc, pmc_feccia2giorni,
  pmc_mostokgcod, pmc_mostokgcausale, pmc_mostokgcausalecar, pmc_graspicod, pmc_graspicausale, pmc_graspiperc, pmc_graspigiorni, pmc_aggmassavol, pmc_aggvasca, pmc_aggmassavolmpf, pmc_aggvascampf)
  VALUES ('PROVA', 'UVA01', 1, 2, 2, 2, 2, 1,
  0, 'PIGIATO01', 2, 1, 'MOSTO01', 1, 1, 1.08, 1.05,
  'VINACCIA', 1, 15, 1, 'VINO01', 2, 'VINO01', 2, 1, 10,
  'FECCIA', 1, 3, 20, 'FECCIA', 1, 2, 40,
  'MOSTO01', 2, 1, 'VINACCIA', 1, 4, 1, 0, 'N', 0, 'N');
INSERT INTO movhhconf (codditt, cu_anno, cu_centro, cu_numreg, cu_codart, cu_conto, cu_netto, cu_lordo, cu_tara, cu_numdoc, cu_datadoc, cu_datareg, cu_vinificato, cu_lotto, cu_rifanno, cu_rifnumdoc, cu_rifserie, cu_riftipork)
  VALUES ('PROVA', 2026, 1, 1, 'UVA01', 1001, 1000, 1050, 50, 11, '2026-09-20 00:00:00', '2026-09-20 00:00:00', 'N', 0, 0, 0, ' ', ' ');
INSERT INTO movhhconf (codditt, cu_anno, cu_centro, cu_numreg, cu_codart, cu_conto, cu_netto, cu_lordo, cu_tara, cu_numdoc, cu_datadoc, cu_datareg, cu_vinificato, cu_lotto, cu_rifanno, cu_rifnumdoc, cu_rifserie, cu_riftipork)
  VALUES ('PROVA', 2026, 1, 2, 'UVA01', 1002, 800, 840, 40, 12, '2026-09-21 00:00:00', '2026-09-21 00:00:00', 'N', 0, 0, 0, ' ', ' ');
INSERT INTO movhhconf (codditt, cu_anno, cu_centro, cu_numreg, cu_codart, cu_conto, cu_netto, cu_lordo, cu_tara, cu_numdoc, cu_datadoc, cu_datareg, cu_vinificato, cu_lotto, cu_rifanno, cu_rifnumdoc, cu_rifserie, cu_riftipork)
  VALUES ('PROVA', 2026, 1, 3, 'UVA02', 1001, 500, 520, 20, 13, '2026-09-22 00:00:00', '2026-09-22 00:00:00', 'N', 0, 0, 0, ' ', ' ');
INSERT INTO movhhconf (codditt, cu_anno, cu_centro, cu_numreg, cu_codart, cu_conto, cu_netto, cu_lordo, cu_tara, cu_numdoc, cu_datadoc, cu_datareg, cu_vinificato, cu_lotto, cu_rifanno, cu_rifnumdoc, cu_rifserie, cu_riftipork)
  VALUES ('PROVA', 2026, 2, 4, 'UVA01', 1002, 300, 310, 10, 14, '2026-09-22 00:00:00', '2026-09-22 00:00:00', 'N', 0, 0, 0, ' ', ' ');
INSERT INTO tabnuma (codditt, tb_numtipo, tb_numserie, tb_numcodl, tb_numval) VALUES ('PROVA', 'Z', ' ', 2026, 100);
INSERT INTO tabnuma (codditt, tb_numtipo, tb_numserie, tb_numcodl, tb_numval) VALUES ('PROVA', 'Z', 'P', 2026, 500);
INSERT INTO regprop (rp_codditt, rp_liv1, rp_liv2, rp_liv3, rp_nomprop, rp_valprop) VALUES ('PROVA', 'BS15MOCA', 'Opzioni', '.', 'PDB_SerieDocProduzione', 'P');
UPDATE artico SET ar_geslotti = 'S', ar_codtlox = 1 WHERE ar_codart IN ('MOSTO01', 'VINO01');
UPDATE artico SET ar_gesubic = 'S' WHERE ar_codart = 'VINO01';"
    ''' <summary>
    ''' Apri sets these and Valori and the assertions read them, so Valori works only after Apri in
    ''' the same test; each test builds its own database and application object.
    ''' </summary>
    Private oCld As CLD__BASE
    Private oApp As CLE__APP

    ''' <summary>
    ''' Builds a fresh database from DATI, opens FRM15MOCA through HostStart as the host does, and
    ''' loads the deliveries of centre 1 into dsMoca before returning. Assert.IsType fails the test
    ''' on any other form type and returns the form typed.
    ''' </summary>
    Private Function Apri() As FRM15MOCA
        oCld = NuovoDb()
        oCld.Execute(DATI)
        oApp = New CLE__APP With {.Ditta = "PROVA"}
        HostLoader.CaricaAssembly()
        Dim frm As FRM15MOCA = Assert.IsType(Of FRM15MOCA)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15MOCA"))
        frm.Show()
        ' DoEvents processes the messages queued by Show, so the form has finished showing before
        ' the centre is typed and the selection runs.
        Application.DoEvents()
        frm.edCentro.Text = "1"
        frm.cmdSeleziona.PerformClick()
        Return frm
    End Function

    ''' <summary>
    ''' Gives one string per row, with its values passed through NTSCStr, trimmed and joined by "|".
    ''' Trimming turns the blank series ' ' into an empty field, which is why delivery 3 reads
    ''' "3|N||0".
    ''' </summary>
    Private Function Valori(ByVal strSQL As String) As String()
        Return oCld.OpenRecordset(strSQL).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(o) CLN__STD.NTSCStr(o).Trim))).ToArray()
    End Function

    <Fact>
    Public Sub GenerazioneDaiConferimentiSelezionati()
        Dim frm As FRM15MOCA = Apri()
        ' These match the seed: year 2026, and numbering 100 for the blank series and 500 for
        ' series P.
        Assert.Equal("2026", frm.edAnnoconf.Text)
        Assert.Equal({"100", "500"}, {frm.edNumdoc.Text, frm.edNumdocProduzione.Text})
        ' Only deliveries 1 to 3 belong to centre 1; delivery 4 is in centre 2 and is kept for the
        ' second run below.
        Assert.Equal(3, frm.dsMoca.Tables("MOVHHCONF").Rows.Count)
        ' This marks deliveries 1 and 2 (1000 and 800 kg of UVA01), while delivery 3 (UVA02) stays
        ' unselected.
        For Each r As DataRow In frm.dsMoca.Tables("MOVHHCONF").Select("tt_codart = 'UVA01'")
            r!tt_selezionato = "S"
        Next
        ' Answers must be queued before the click because the processing takes them in order: the
        ' confirmation first, then one location for each loading of VINO01.
        oApp.Risposte.Enqueue(DialogResult.Yes)
        ' VINO01 is kept by location: each step that loads it asks where it goes (the next step
        ' unloads it from there)
        oApp.Risposte.Enqueue("VASCA-1")
        oApp.Risposte.Enqueue("VASCA-2")
        frm.tlbElabora.PerformClick()
        ' Seven documents means the two loading documents in the blank series plus five production
        ' documents in series P, which the partita count below confirms.
        Assert.Contains("INFO: Elaborazione completata. Generati 7 documenti.", oApp.Messaggi)
        Assert.Equal({"VASCA-1", "VASCA-1", "VASCA-2"}, Valori("SELECT mm_ubicaz FROM movmag WHERE mm_codart = 'VINO01' ORDER BY mm_numdoc, mm_riga"))
        ' one loading document per delivery, then the production chain in series P
        Assert.Equal({"1|S|Z|100", "2|S|Z|101", "3|N||0"}, Valori("SELECT cu_numreg, cu_vinificato, cu_riftipork, cu_rifnumdoc FROM movhhconf WHERE cu_centro = 1 ORDER BY cu_numreg"))
        Assert.Equal({"100|UVA01|1000", "101|UVA01|800"}, Valori("SELECT mm_numdoc, mm_codart, CAST(mm_quant AS INTEGER) FROM movmag WHERE mm_serie = ' ' ORDER BY mm_numdoc"))
        ' The first production document takes both deliveries together: 1000 + 800 = 1800 kg of
        ' UVA01. Of this, 4% (pmc_graspiperc on pmc_graspicod VINACCIA) gives 72 kg of VINACCIA,
        ' and 1800 - 72 = 1728 is loaded as MOSTO01.
        Assert.Equal({"500|UVA01|1800", "500|VINACCIA|72", "500|MOSTO01|1728"}, Valori("SELECT mm_numdoc, mm_codart, CAST(mm_quant AS INTEGER) FROM movmag WHERE mm_serie = 'P' AND mm_numdoc = 500 ORDER BY mm_riga"))
        ' the svinacciatura unloads the must in kg with the must-in-kg causale
        Assert.Equal({"MOSTO01|2", "VINACCIA|1", "MOSTO01|1"}, Valori("SELECT mm_codart, mm_causale FROM movmag WHERE mm_serie = 'P' AND mm_numdoc = 501 ORDER BY mm_riga"))
        ' All five production documents carry partita 1 in tm_numpar.
        Assert.Equal(5L, CLng(oCld.OpenRecordset("SELECT COUNT(*) FROM testmag WHERE tm_serie = 'P' AND tm_numpar = 1").Rows(0)(0)))
        ' lots of the articles kept by lot (MOSTO01, VINO01)
        Assert.Equal({"MOSTO01|3", "VINO01|2"}, Valori("SELECT alo_codart, MAX(alo_lotto) FROM analotti GROUP BY alo_codart ORDER BY alo_codart"))
        ' the saved documents advanced the numbering: a second run (centre 2) writes new documents
        Assert.Equal({"101", "504"}, {frm.edNumdoc.Text, frm.edNumdocProduzione.Text})
        frm.edCentro.Text = "2"
        frm.cmdSeleziona.PerformClick()
        ' Delivery 4 is the only row of centre 2, so Rows(0) is that delivery.
        frm.dsMoca.Tables("MOVHHCONF").Rows(0)!tt_selezionato = "S"
        ' The answers come in the same order as in the first run, with new locations for the new
        ' VINO01 loadings.
        For Each o As Object In {DialogResult.Yes, "VASCA-3", "VASCA-4"}
            oApp.Risposte.Enqueue(o)
        Next
        frm.tlbElabora.PerformClick()
        ' The second run continues both numberings: loading document 102 for the 300 kg and
        ' production from 505, while the documents of the first run stay as they were.
        Assert.Equal({"100|UVA01|1000", "101|UVA01|800", "102|UVA01|300"}, Valori("SELECT mm_numdoc, mm_codart, CAST(mm_quant AS INTEGER) FROM movmag WHERE mm_serie = ' ' ORDER BY mm_numdoc"))
        Assert.Equal({"500|1800", "505|300"}, Valori("SELECT mm_numdoc, CAST(mm_quant AS INTEGER) FROM movmag WHERE mm_serie = 'P' AND mm_codart = 'UVA01' ORDER BY mm_numdoc"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub SvinaturaDalMostoAKgSeIlParametroESi()
        Dim frm As FRM15MOCA = Apri()
        ' The parameters change only after the form has opened, so the expected rows depend on the
        ' processing reading TABHHPAMC when it runs.
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'MOSTOKG', 'Mosto a kg', 'KG'); UPDATE tabhhpamc SET pmc_mostokgcod = 'MOSTOKG', pmc_aggmassavolmpf = 'S'")
        frm.dsMoca.Tables("MOVHHCONF").Select("tt_codart = 'UVA01'")(0)!tt_selezionato = "S"
        oApp.Risposte.Enqueue(DialogResult.Yes)
        oApp.Risposte.Enqueue("VASCA-1")
        oApp.Risposte.Enqueue("VASCA-2")
        frm.tlbElabora.PerformClick()
        ' the svinatura unloads the must in kg (1000 less 40 of stalks and 150 of pomace) and loads it in litres (/ 1.05)
        Assert.Equal({"MOSTOKG|810", "MOSTO01|771"}, Valori("SELECT mm_codart, CAST(mm_quant AS INTEGER) FROM movmag WHERE mm_serie = 'P' AND mm_numdoc = 502 ORDER BY mm_riga"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub SvinaturaAncheSenzaAggiornareLaMassaVolumica()
        Dim frm As FRM15MOCA = Apri()
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis) VALUES ('PROVA', 'MOSTOKG', 'Mosto a kg', 'KG'); UPDATE tabhhpamc SET pmc_mostokgcod = 'MOSTOKG', pmc_aggmassavolmpf = 'N'")
        frm.dsMoca.Tables("MOVHHCONF").Select("tt_codart = 'UVA01'")(0)!tt_selezionato = "S"
        For Each o As Object In {DialogResult.Yes, "VASCA-1", "VASCA-2"}
            oApp.Risposte.Enqueue(o)
        Next
        frm.tlbElabora.PerformClick()
        ' The quantities are the same as with pmc_aggmassavolmpf 'S': the svinatura still divides
        ' by 1.05.
        Assert.Equal({"MOSTOKG|810", "MOSTO01|771"}, Valori("SELECT mm_codart, CAST(mm_quant AS INTEGER) FROM movmag WHERE mm_serie = 'P' AND mm_numdoc = 502 ORDER BY mm_riga"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub SoloIConferimentiSelezionatiDiUnDocumentoSonoVinificati()
        Dim frm As FRM15MOCA = Apri()
        ' a second delivery on the same document, member and grape as delivery 1, left unselected
        oCld.Execute("INSERT INTO movhhconf (codditt, cu_anno, cu_centro, cu_numreg, cu_codart, cu_conto, cu_netto, cu_numdoc, cu_datadoc, cu_vinificato, cu_lotto, cu_rifanno, cu_rifnumdoc, cu_rifserie, cu_riftipork) " &
                     "VALUES ('PROVA', 2026, 1, 5, 'UVA01', 1001, 200, 11, '2026-09-20 00:00:00', 'N', 0, 0, 0, ' ', ' ')")
        ' Only delivery 1 is marked, although delivery 5 shares its document, member and grape, so
        ' the vinified flag has to follow the delivery row and not the document.
        frm.dsMoca.Tables("MOVHHCONF").Select("cu_numreg = 1")(0)!tt_selezionato = "S"
        For Each o As Object In {DialogResult.Yes, "VASCA-1", "VASCA-2"}
            oApp.Risposte.Enqueue(o)
        Next
        frm.tlbElabora.PerformClick()
        Assert.Equal({"1|S", "5|N"}, Valori("SELECT cu_numreg, cu_vinificato FROM movhhconf WHERE cu_numdoc = 11 ORDER BY cu_numreg"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub StampaRegistraIReportDellaPartita()
        Dim frm As FRM15MOCA = Apri()
        ' The list is deleted first so that the text read after the click holds only what this
        ' print recorded.
        Dim strFile As String = IO.Path.Combine(oApp.RptDir, "reports.txt")
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        ' The queued "1" answers the print's question, and the selection asserted below carries
        ' the same 1 on tm_numpar.
        oApp.Risposte.Enqueue("1")
        frm.tlbStampa.PerformClick()
        Dim strRep As String = IO.File.ReadAllText(strFile)
        Assert.Contains("BSVIMCAN.RPT", strRep)
        Assert.Contains("BSVIMCAR.RPT", strRep)
        Assert.Contains("{testmag.tm_numpar} = 1", strRep)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ControlliDiCentroVascaEParametri()
        Dim frm As FRM15MOCA = Apri()
        ' oCleMoca is the form's own entity, so its validations run against the database seeded by
        ' Apri.
        Dim oCle As CLE15MOCA = frm.oCleMoca
        Dim strDescr As String = "", strErr As String = ""
        Assert.True(oCle.edCentro_Validated(1, strDescr, strErr))
        Assert.Equal("Centro raccolta Nord", strDescr)
        Assert.False(oCle.edCentro_Validated(10, strDescr, strErr))
        Assert.Equal("Codice centro raccolta non corretto", strErr)
        ' Centre 0 is accepted, while 10 has no tabhhra row and is refused; strDescr and strErr
        ' come back through the ByRef arguments.
        Assert.True(oCle.edCentro_Validated(0, strDescr, strErr))
        ' a tank that does not exist is refused, an existing one brings its description
        Dim r As DataRow = frm.dsMoca.Tables("MOVHHCONF").Rows(0)
        ' Assigning the tank column is enough for the form to react: the unknown tank 9 produces a
        ' message, and tank 1 fills xx_deshhva.
        r!xx_codhhva = 9
        Assert.Contains("INFO: Codice vasca inesistente", oApp.Messaggi)
        r!xx_codhhva = 1
        Assert.Equal("Vasca acciaio 1", CStr(r!xx_deshhva))
        ' UVA02 has no parameters (TABHHPAMC): nothing generated, the delivery stays to do
        frm.dsMoca.Tables("MOVHHCONF").Select("tt_codart = 'UVA02'")(0)!tt_selezionato = "S"
        oApp.Risposte.Enqueue(DialogResult.Yes)
        frm.tlbElabora.PerformClick()
        Assert.Contains(oApp.Messaggi, Function(m) m.Contains("Non esistono i parametri per generare i movimenti di vinificazione per l'articolo UVA02"))
        Assert.Equal({"N"}, Valori("SELECT cu_vinificato FROM movhhconf WHERE cu_codart = 'UVA02'"))
        frm.Dispose()
    End Sub
    <Fact>
    Public Sub ParametriMovimentiDiCantinaSiApreConIlSuoLayout()
        ' only the layout of FRM15PAMC is in the repo
        NuovoDb()
        ' NuovoDb runs without DATI here, so only opening the form and its layout are exercised.
        Dim frm As FRM15PAMC = Assert.IsType(Of FRM15PAMC)(HostStart.ApriForm(New CLE__MENU(New CLE__APP With {.Ditta = "PROVA"}), "FRM15PAMC"))
        frm.Show()
        Application.DoEvents()
        Assert.True(frm.edPmc_codart.Visible)
        Assert.Equal("MOSTO KG", frm.fmMostoKG.Text)
        ' a label the layout draws narrower than its text in Mono's font is widened to it
        Dim lb As NTSLabel = frm.lbPmc_acquisto
        ' The label must be at least as wide as its text measured with NoPadding; 1000 only gives
        ' InRange an upper bound.
        Assert.InRange(lb.Width, TextRenderer.MeasureText(lb.Text, lb.Font, Size.Empty, TextFormatFlags.NoPadding).Width, 1000)
        frm.Dispose()
    End Sub
End Class
