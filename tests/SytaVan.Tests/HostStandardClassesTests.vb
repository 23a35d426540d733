Imports SytaVan
Imports Xunit

''' <summary>The host's standard classes (stubs/Host) with the project's customisations in their place.</summary>
Public Class HostStandardClassesTests
    ''' <summary>
    ''' Builds the registration entity by its assembly names, with a CLELBMENU as its common object.
    ''' It checks that the customisation is wired by requiring CLHREGSRE as the data object.
    ''' </summary>
    Private Function Registrazione(ByVal oCld As CLD__BASE) As CLFREGSRE
        Dim oApp As New CLE__APP
        oApp.Ditta = "PROVA"
        Dim obj As Object = Nothing, strErr As String = ""
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNREGSRE", "BEREGSRE", obj, strErr), strErr)
        Dim oCle As CLFREGSRE = Assert.IsType(Of CLFREGSRE)(obj)
        Assert.True(oCle.Init(oApp, Nothing, New CLELBMENU(oApp), "", False, "", ""))
        Assert.IsType(Of CLHREGSRE)(oCle.ocldBase)
        Return oCle
    End Function

    <Fact>
    Public Sub RegistrationCustomisationRunsItsHooks()
        Dim oCld As CLD__BASE = NuovoDb()
        ' Turns on PDB_AttivaVuoti for PROVA. The assert below shows that -1 reads as true.
        oCld.Execute("INSERT INTO regprop (rp_codditt, rp_liv1, rp_liv2, rp_liv3, rp_nomprop, rp_valprop) VALUES ('PROVA', 'BSVEBOLL', 'Opzioni', '.', 'PDB_AttivaVuoti', '-1')")
        Dim oCle As CLFREGSRE = Registrazione(oCld)
        ' InitExt runs the customisation's LeggiOpzioniRegistro, which reads the option through CLHREGSRE
        Assert.True(oCle.InitExt())
        Assert.True(oCle.PDB_AttivaVuoti)

        ' a sale with 10 crates delivered and 4 returned: GeneraDocumento writes the document, then the
        ' customisation's empties (two MOVHHVUO rows) and its TESTMAGC slots
        oCle.ApriDoc("PROVA", True, "B", 2026, "A", 0, Nothing)
        Assert.True(oCle.NuovoDocumento("PROVA", "B", 2026, "A", 7))
        ' The header takes account 100 and is not a proforma.
        oCle.dttEt.Rows(0)!et_conto = 100
        oCle.dttEt.Rows(0)!et_proforma = "N"
        ' Slot 1 holds crates at 0.5, with 10 delivered and 4 returned.
        oCle.dttEtc.Rows(0)!tm_hhvuoto1 = "CASSA"
        oCle.dttEtc.Rows(0)!tm_hhprzvuoto1 = 0.5D
        oCle.dttEtc.Rows(0)!tm_hhconsvuoto1 = 10D
        oCle.dttEtc.Rows(0)!tm_hhresovuoto1 = 4D
        Assert.True(oCle.GeneraDocumento(False))

        Assert.Equal(1, oCld.OpenRecordset("SELECT * FROM testmag WHERE codditt = 'PROVA' AND tm_tipork = 'B' AND tm_numdoc = 7").Rows.Count)
        ' Ordering by mvv_tipo puts the 'C' row with 10 first and the returned 4 second.
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT mvv_tipo, mvv_quant, mvv_conto FROM movhhvuo WHERE mvv_numdoc = 7 ORDER BY mvv_tipo")
        Assert.Equal(2, dtt.Rows.Count)
        Assert.Equal("C", dtt.Rows(0)!mvv_tipo)
        Assert.Equal(10D, CDec(dtt.Rows(0)!mvv_quant))
        Assert.Equal(4D, CDec(dtt.Rows(1)!mvv_quant))
        ' The account comes from the header's et_conto.
        Assert.Equal(100, CInt(dtt.Rows(1)!mvv_conto))
        ' The crate code is saved in the TESTMAGC slot of the same document.
        Assert.Equal("CASSA", oCld.OpenRecordset("SELECT tm_hhvuoto1 FROM testmagc WHERE tm_numdoc = 7").Rows(0)(0))

        ' deleting runs CancellaDocumento: the document is gone, the slots are cleared
        Assert.True(oCle.CancellaDocumento())
        Assert.Equal(0, oCld.OpenRecordset("SELECT * FROM testmag WHERE tm_numdoc = 7").Rows.Count)
    End Sub

    <Fact>
    Public Sub ProformaSavesNoEmptiesAndNumberIsChecked()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oCle As CLFREGSRE = Registrazione(oCld)
        Assert.True(oCle.InitExt())
        ' This database has no option row, so the empties option is off.
        Assert.False(oCle.PDB_AttivaVuoti)
        oCle.ApriDoc("PROVA", True, "B", 2026, "A", 0, Nothing)
        Assert.True(oCle.NuovoDocumento("PROVA", "B", 2026, "A", 8))
        ' A proforma with a crate in slot 1.
        oCle.dttEt.Rows(0)!et_proforma = "S"
        oCle.dttEtc.Rows(0)!tm_hhvuoto1 = "CASSA"
        oCle.dttEtc.Rows(0)!tm_hhconsvuoto1 = 10D
        Assert.True(oCle.GeneraDocumento(False))
        Assert.Equal(1, oCld.OpenRecordset("SELECT * FROM testmag WHERE tm_numdoc = 8").Rows.Count)
        ' This document writes no empties rows.
        Assert.Equal(0, oCld.OpenRecordset("SELECT * FROM movhhvuo").Rows.Count)
        ' a document without a number is refused by the check before saving
        Assert.True(oCle.NuovoDocumento("PROVA", "B", 2026, "A", 0))
        ' Number 0 fails the check before saving.
        Assert.False(oCle.GeneraDocumento(False))
        ' a new document on the number of a saved one is refused: the saved one stays
        Assert.True(oCle.NuovoDocumento("PROVA", "B", 2026, "A", 8))
        Assert.False(oCle.GeneraDocumento(False))
        ' Saved document 8 is still the proforma one.
        Assert.Equal("S", oCld.OpenRecordset("SELECT tm_proforma FROM testmag WHERE tm_numdoc = 8").Rows(0)(0))
    End Sub
    <Fact>
    Public Sub ArticleCustomisationSavesItsLists()
        Dim oCld As CLD__BASE = NuovoDb()
        ' The variety the article will reference, so that its description can be read back.
        oCld.Execute("INSERT INTO tabhhvr (codditt, tb_codhhvr, tb_deshhvr) VALUES ('PROVA', 'SANG', 'Sangiovese')")
        Dim oApp As New CLE__APP
        oApp.Ditta = "PROVA"
        Dim obj As Object = Nothing, strErr As String = ""
        ' Builds the article entity by its assembly names. Its data object must be the
        ' customisation's CLHMGARTI.
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNMGARTI", "BEMGARTI", obj, strErr), strErr)
        Dim oCle As CLFMGARTI = Assert.IsType(Of CLFMGARTI)(obj)
        Assert.True(oCle.Init(oApp, Nothing, New CLELBMENU(oApp), "", False, "", ""))
        Assert.IsType(Of CLHMGARTI)(oCle.ocldBase)

        ' a new article: Apri gives the customisation's lists, Salva writes the article and its varieties
        Dim ds As DataSet = Nothing
        ' Apri reads the article named here. ROSSO1 does not exist yet, so it opens as new.
        oCle.strCodart = "ROSSO1"
        Assert.True(oCle.Apri("PROVA", ds))
        Assert.True(oCle.bNew)
        ds.Tables("ARTICO").Rows(0)!ar_descr = "Rosso della casa"
        ' One variety row at 100%.
        ds.Tables("TABHHVARI").Rows.Add(ds.Tables("TABHHVARI").NewRow)
        ds.Tables("TABHHVARI").Rows(0)!codditt = "PROVA"
        ds.Tables("TABHHVARI").Rows(0)!vr_codart = "ROSSO1"
        ds.Tables("TABHHVARI").Rows(0)!vr_codhhvr = "SANG"
        ds.Tables("TABHHVARI").Rows(0)!vr_percentuale = 100D
        Assert.True(oCle.Salva(False))
        Assert.Equal("Rosso della casa", oCld.OpenRecordset("SELECT ar_descr FROM artico WHERE ar_codart = 'ROSSO1'").Rows(0)(0))

        ' opened again: the variety is read back with its description
        Assert.True(oCle.Apri("PROVA", ds))
        Assert.False(oCle.bNew)
        ' xx_deshhvr is filled from the SANG row of TABHHVR.
        Assert.Equal("Sangiovese", ds.Tables("TABHHVARI").Rows(0)!xx_deshhvr)

        ' an article without a description is not saved
        oCle.strCodart = "ROSSO2"
        Assert.True(oCle.Apri("PROVA", ds))
        ' The new ROSSO2 has no description, so Salva refuses and nothing is written.
        Assert.False(oCle.Salva(False))
        Assert.Equal(0, oCld.OpenRecordset("SELECT * FROM artico WHERE ar_codart = 'ROSSO2'").Rows.Count)
    End Sub
    <Fact>
    Public Sub OrderCustomisationChecksTheAgentsAllocation()
        Dim oCld As CLD__BASE = NuovoDb()
        ' Agent 3 is allocated 100 of ROSSO1 with 20 already ordered, which leaves 80 free.
        ' TABHHDIBE's tb_codic 2 points at document code 2.
        oCld.Execute("INSERT INTO tabhhas (codditt, tb_anno, tb_codhhar, tb_codhhcage, tb_qtaasse, tb_qtaord, tb_controllo) VALUES ('PROVA', 0, 'ROSSO1', 3, 100, 20, 'B');" &
                     "INSERT INTO tabhhtd (codditt, tb_codhhtd, tb_deshhtd) VALUES ('PROVA', 2, 'Ordine cliente');" &
                     "INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_codic) VALUES ('PROVA', 1, 2)")
        Dim oApp As New CLE__APP
        oApp.Ditta = "PROVA"
        Dim obj As Object = Nothing, strErr As String = ""
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNORGSOR", "BEORGSOR", obj, strErr), strErr)
        Dim oCle As CLFORGSOR = Assert.IsType(Of CLFORGSOR)(obj)
        Dim lMsg As New List(Of String)
        AddHandler oCle.RemoteEvent, Sub(sender As Object, ByRef e As NTSEventArgs) lMsg.Add(e.Message)
        ' Init and then InitExt, as in the registration tests, before any order is opened.
        Assert.True(oCle.Init(oApp, Nothing, New CLELBMENU(oApp)))
        Assert.True(oCle.InitExt())
        Dim ds As DataSet = Nothing
        ' Opens orders of type 'R' for a new document, then creates order 1.
        Assert.True(oCle.ApriOrdine("PROVA", True, "R", 2026, " ", 0, ds))
        Assert.True(oCle.NuovoDocumento("PROVA", "R", 2026, " ", 1, ""))
        ' the customer order's document code (TABHHDIBE 1) with its description in the header
        Assert.Equal("Ordine cliente", oCle.dttET.Rows(0)!xx_codhhtd)
        oCle.dttET.Rows(0)!et_codagen = 3
        oCle.dttET.Rows(0)!et_conto = 100
        ' Adds a ROSSO1 body line.
        Assert.True(oCle.AggiungiRigaCorpo(False, "ROSSO1", 0, 0, 0, 1))
        Dim dtr As DataRow = oCle.dttEC.Rows(0)
        dtr!ec_datcons = New Date(2026, 12, 20)

        ' 90 more than the 80 still free: the customisation's hook refuses the quantity
        dtr!ec_quant = 90D
        ' The refused quantity is set back to 0 at once and a message is raised.
        Assert.Equal(0D, CDec(dtr!ec_quant))
        Assert.Contains(lMsg, Function(m) m.Contains("superato l'assegnato"))
        ' 50 fits in the 80 free.
        dtr!ec_quant = 50D
        Assert.True(oCle.RecordSalva(0))
        Assert.True(oCle.SalvaOrdine("N"))
        Assert.Equal(50D, CDec(oCld.OpenRecordset("SELECT mo_quant FROM movord WHERE mo_tipork = 'R' AND mo_numord = 1 AND mo_codart = 'ROSSO1'").Rows(0)(0)))
        Assert.Equal(1, oCld.OpenRecordset("SELECT * FROM testord WHERE td_tipork = 'R' AND td_numord = 1 AND td_conto = 100").Rows.Count)

        ' reopened on the Italian machine, the order's 12,5 are released from the agent's reservation
        oCld.Execute("UPDATE movord SET mo_quant = 12.5")
        ' The ordered quantity before reopening.
        Dim dPrima As Decimal = CDec(oCld.OpenRecordset("SELECT tb_qtaord FROM tabhhas").Rows(0)(0))
        Dim ci As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under it-IT the decimal separator is a comma. The Finally block restores the culture
        ' even if the assert fails.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Assert.True(oCle.ApriOrdine("PROVA", False, "R", 2026, " ", 1, ds))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ci
        End Try
        ' The release takes exactly 12.5 off, so the fractional value survived the Italian
        ' culture.
        Assert.Equal(dPrima - 12.5D, CDec(oCld.OpenRecordset("SELECT tb_qtaord FROM tabhhas").Rows(0)(0)))
    End Sub
    <Fact>
    Public Sub ReasonsFormAddsAReason()
        ' FRMMGCAUM with FROMGCAUM in its place: Nuovo, then Salva writes the reason (TABCAUM)
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        ' Loads the host assembly so that ApriForm can return the replacement form.
        HostLoader.CaricaAssembly()
        ' IsAssignableFrom accepts the derived FROMGCAUM, and Using disposes it at the end.
        Using frm As FRMMGCAUM = Assert.IsAssignableFrom(Of FRMMGCAUM)(HostStart.ApriForm(New CLE__MENU(oApp), "FRMMGCAUM"))
            Assert.Equal("FROMGCAUM", frm.GetType.Name)
            frm.Show()
            frm.cmdNuovo.PerformClick()
            frm.edTb_codcaum.Text = "7"
            frm.edTb_descaum.Text = "Reso da cliente"
            frm.cmdSalva.PerformClick()
        End Using
        ' The last message is the save confirmation.
        Assert.Equal("INFO: Causale salvata", oApp.Messaggi.Last())
        Assert.Equal("Reso da cliente", oCld.OpenRecordset("SELECT tb_descaum FROM tabcaum WHERE tb_codcaum = 7").Rows(0)(0))
    End Sub
    <Fact>
    Public Sub ReasonsFormShowsTheErrorOfACodeInUse()
        ' a new reason with code 7, already in use: the entity's error is shown, the form stays open, nothing is written
        Dim oCld As CLD__BASE = NuovoDb()
        ' Code 7 is already taken, so the insert runs into the table's uniqueness.
        oCld.Execute("INSERT INTO tabcaum (tb_codcaum, tb_descaum) VALUES (7, 'Reso')")
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Using frm As FRMMGCAUM = CType(HostStart.ApriForm(New CLE__MENU(oApp), "FRMMGCAUM"), FRMMGCAUM)
            frm.Show()
            frm.cmdNuovo.PerformClick()
            frm.edTb_codcaum.Text = "7"
            frm.edTb_descaum.Text = "Doppione"
            frm.cmdSalva.PerformClick()
            Assert.StartsWith("ERR: ", oApp.Messaggi.Last())
            ' The database's UNIQUE error text reaches the message.
            Assert.Contains("UNIQUE", oApp.Messaggi.Last())
            ' The form stays open after the failed save.
            Assert.True(frm.Visible)
        End Using
        ' The existing reason keeps its description.
        Assert.Equal("Reso", oCld.OpenRecordset("SELECT tb_descaum FROM tabcaum WHERE tb_codcaum = 7").Rows(0)(0))
    End Sub
    <Fact>
    Public Sub LotsFromDocumentsAndTheLotMaster()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oApp As New CLE__APP
        oApp.Ditta = "PROVA"
        ' The same CLELBMENU creates lots below and serves as the common object for the lot
        ' master.
        Dim oComm As New CLELBMENU(oApp)
        Dim dtt As New DataTable
        ' A row with just a document date and an article.
        dtt.Columns.Add("et_datdoc", GetType(Date))
        dtt.Columns.Add("ec_codart", GetType(String))
        dtt.Rows.Add(New Date(2026, 12, 14), "ROSSO1")
        Dim strCod As String = "", strErr As String = ""
        ' each document line gets the next lot of its article; a line without article gets none
        Assert.True(oComm.CreaAnalottiDaDoc("PROVA", dtt.Rows(0), dtt.Rows(0), strCod, strErr))
        Assert.True(oComm.CreaAnalottiDaDoc("PROVA", dtt.Rows(0), dtt.Rows(0), strCod, strErr))
        ' Two calls for ROSSO1 give lots 1 and 2, and strCod holds the last one.
        Assert.Equal("2", strCod)
        dtt.Rows(0)!ec_codart = ""
        Assert.False(oComm.CreaAnalottiDaDoc("PROVA", dtt.Rows(0), dtt.Rows(0), strCod, strErr))
        ' With no article the call is refused with an error text.
        Assert.NotEqual("", strErr)

        ' the lot master: lot 2 is used by a warehouse line, so only lot 1 is purged as unused
        oCld.Execute("INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_lotto) VALUES ('PROVA', 'B', 2026, 'A', 1, 1, 'ROSSO1', 2)")
        Dim obj As Object = Nothing
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNMGANLO", "BEMGANLO", obj, strErr), strErr)
        Dim oCle As CLEMGANLO = Assert.IsType(Of CLEMGANLO)(obj)
        Assert.True(oCle.Init(oApp, Nothing, oComm, "ANALOTTI", False, "", ""))
        Dim ds As DataSet = Nothing
        Assert.True(oCle.Apri("ROSSO1", 0, ds))
        ' Both generated lots are listed before the purge.
        Assert.Equal(2, ds.Tables("ANALOTTI").Rows.Count)
        oCle.DeleteAnalotti()
        Assert.True(oCle.Apri("ROSSO1", 0, ds))
        ' Lot 1, unused, is gone and lot 2 remains.
        Assert.Equal(2, CInt(Assert.Single(ds.Tables("ANALOTTI").Rows.Cast(Of DataRow)).Item("alo_lotto")))

        ' a new lot takes the next number and is saved
        Assert.True(oCle.Nuovo("ROSSO1", 0, ds))
        ds.Tables("ANALOTTI").Rows.Add(ds.Tables("ANALOTTI").NewRow)
        ' ImpostaNuovaRiga fills the added row, including its next number, 3.
        oCle.ImpostaNuovaRiga()
        Assert.True(oCle.RecordIsChanged)
        Assert.True(oCle.Salva(False))
        Assert.Equal(1, oCld.OpenRecordset("SELECT * FROM analotti WHERE alo_codart = 'ROSSO1' AND alo_lotto = 3").Rows.Count)
    End Sub

    <Fact>
    Public Sub PricesAndBillOfMaterials()
        Dim oCld As CLD__BASE = NuovoDb()
        ' CASSA on list 1 costs 2.5 for everyone (account 0) and 2 for account 100. Bill ROSSO6 is
        ' 1 CASSA plus 6 BOTT75, valid through 2099.
        For Each strSQL As String In {
            "INSERT INTO listini (lc_codart, lc_listino, lc_conto, lc_datagg, lc_datscad, lc_prezzo) VALUES ('CASSA', '1', 0, '2026-01-01 00:00:00', '2099-12-31 00:00:00', 2.5)",
            "INSERT INTO listini (lc_codart, lc_listino, lc_conto, lc_datagg, lc_datscad, lc_prezzo) VALUES ('CASSA', '1', 100, '2026-01-01 00:00:00', '2099-12-31 00:00:00', 2)",
            "INSERT INTO movdis (codditt, md_coddb, md_codfigli, md_quant, md_dtinval, md_dtfival) VALUES ('PROVA', 'ROSSO6', 'CASSA', 1, '2026-01-01 00:00:00', '2099-12-31 00:00:00')",
            "INSERT INTO movdis (codditt, md_coddb, md_codfigli, md_quant, md_dtinval, md_dtfival) VALUES ('PROVA', 'ROSSO6', 'BOTT75', 6, '2026-01-01 00:00:00', '2099-12-31 00:00:00')"}
            oCld.Execute(strSQL)
        Next
        Dim oApp As New CLE__APP
        oApp.Ditta = "PROVA"
        Dim oComm As New CLELBMENU(oApp)
        ' the customer's own price comes before the general one; an article without price gives none
        Dim oCond As New NTSCondCommerciali
        oCond.Input.strCodart = "CASSA"
        oCond.Input.nListino = 1
        oCond.Input.dtDatdoc = New Date(2026, 12, 14)
        oCond.Input.lConto = 100
        Assert.True(oComm.CercaCondCommerciali(oCond))
        ' Account 100 gets its own price.
        Assert.Equal(2D, oCond.OutputPrezzo.dPrezzo)
        oCond.Input.lConto = 200
        Assert.True(oComm.CercaCondCommerciali(oCond))
        ' Account 200 has no own price and falls back to the general 2.5.
        Assert.Equal(2.5D, oCond.OutputPrezzo.dPrezzo)
        oCond.Input.strCodart = "VINO"
        ' VINO has no price row, so nothing is found.
        Assert.False(oComm.CercaCondCommerciali(oCond))

        ' the components of 10 cartons: 10 crates and 60 bottles
        Dim dtt As DataTable = Nothing, dtt2 As DataTable = Nothing, strMsg As String = ""
        Dim nErr, n1, n2, n3, n4 As Integer, dRis As Decimal
        ' Asks for the components of 10 ROSSO6.
        Assert.True(oComm.TrattaDbDoc_TrovaFiglieLav(dtt, dtt2, "0", False, False, False, "PROVA", strMsg, "ROSSO6", 0, 1, New Date(2026, 12, 14), 0, " ", 0,
                                                      New Date(2026, 12, 14), 10D, 10D, 0, "", 0, nErr, dRis, "N", "", "", 0, n1, n2, n3, n4, False, "", "", 0, 0, "", ""))
        ' 6 bottles each × 10 = 60.
        Assert.Equal(60D, CDec(dtt.Select("md_codfigli = 'BOTT75'")(0)!md_quant))
        ' CASSA has no bill of materials, so no components are found.
        Assert.False(oComm.TrattaDbDoc_TrovaFiglieLav(dtt, dtt2, "0", False, False, False, "PROVA", strMsg, "CASSA", 0, 1, New Date(2026, 12, 14), 0, " ", 0,
                                                       New Date(2026, 12, 14), 1D, 1D, 0, "", 0, nErr, dRis, "N", "", "", 0, n1, n2, n3, n4, False, "", "", 0, 0, "", ""))
    End Sub
End Class
