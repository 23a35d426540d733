Imports System.IO
Imports SytaVan
Imports Xunit

''' <summary>CLE15HHLC (+ CLD15HHLC, written for it) and the e-AD forms; the other CLE15HHLC is left out.</summary>
Public Class HHLCTests
    Private Shared ReadOnly strDati As String() = {
        "INSERT INTO anagra (codditt, an_conto, an_descr1, an_hhtipodestinazione) VALUES ('PROVA', 501, 'Enoteca Blu', '1')",
        "INSERT INTO testhhdaa (codditt, tm_hhtipork, tm_hhanno, tm_hhserie, tm_hhnumdoc, tm_hhnumdaa, tm_hhalffat, tm_hhconto, tm_hhnumeroarc, tm_hhdatdoc, tm_hhdatachiusura) VALUES " &
        "('PROVA', 'B', 2026, 'A', 12, 'D1', ' ', 501, '26ITABC000000000012', '2026-12-03 00:00:00', NULL), " &
        "('PROVA', 'B', 2026, 'A', 13, 'D2', ' ', 501, '26ITABC000000000013', '2026-12-04 00:00:00', '2026-12-09 00:00:00')",
        "INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_numprogressivodaa) VALUES ('PROVA', 'B', 2026, 'A', 12, 1, 'VINO1', 3)",
        "INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_codacc, tb_speditoredenominazione, tb_luogospedlocalita) VALUES ('PROVA', 1, 'IT00ABC12345', 'Cantina Sociale', 'Montalcino')"}

    Private Shared Function Consolle() As CLE15HHLC
        Dim o As CLE15HHLC = Entita(Of CLE15HHLC)("BE15HHLC", "TESTHHDAA", strDati)
        o.oApp.Dir = Path.Combine(Path.GetTempPath(), "sytavan-hhlc-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(o.oApp.Dir)
        Return o
    End Function

    <Fact>
    Public Sub ConsolleEad()
        Dim o As CLE15HHLC = Consolle()
        Dim ds As DataSet = Nothing
        Assert.True(o.GetData("PROVA", "B", "A", #12/1/2026#, #12/31/2026#, ds))
        Assert.Equal("D1", ds.Tables("TESTHHDAA").Rows.Cast(Of DataRow).Single()("tm_hhnumdaa"))
        Assert.True(o.GetData("PROVA", " ", " ", #12/4/2026#, #12/4/2026#, ds))
        Assert.Equal("D2", ds.Tables("TESTHHDAA").Rows.Cast(Of DataRow).Single()("tm_hhnumdaa"))
        ' the e-AD of document B 2026/A/12 with its DAA progressive and the consignee's destination type
        Dim dsIE As DataSet = Nothing
        Assert.True(o.LeggeEAD("B", 2026, "A", 12, dsIE))
        Dim r As DataRow = dsIE.Tables(0).Rows(0)
        Assert.Equal("26ITABC000000000012|3|1", r("tm_hhnumeroarc") & "|" & r("mm_numprogressivodaa") & "|" & r("an_hhtipodestinazione"))
        Dim dtSede As DataTable = Nothing
        Assert.True(o.LeggiDatiSede(dtSede))
        Assert.Equal("Cantina Sociale", dtSede.Rows(0)("tb_speditoredenominazione"))
        ' a row without a DAA number is not saved; with it, the invoice letter gets a space
        o.Nuovo()
        Dim rn As DataRow = ds.Tables("TESTHHDAA").Rows(1)
        rn("tm_hhtipork") = "B" : rn("tm_hhanno") = 2026 : rn("tm_hhserie") = "A" : rn("tm_hhnumdoc") = 14
        Assert.False(o.Salva(False))
        rn("tm_hhnumdaa") = "D3"
        Assert.True(o.Salva(False))
        Assert.Equal(" ", Valore(o, "SELECT tm_hhalffat FROM testhhdaa WHERE tm_hhnumdoc = 14"))
    End Sub

    <Fact>
    Public Sub EsitoNelLog()
        Dim o As CLE15HHLC = Consolle()
        o.ElaboraEsito("ARC:26ITABC000000000099" & vbCrLf & "Progressivo record: 3, Tipo record: C, Campo: 11, Errore: 155")
        Assert.True(o.LogError)
        Dim strLog As String = File.ReadAllText(o.LogFileName)
        Assert.Contains("Numero ARC assegnato alla spedizione: 26ITABC000000000099", strLog)
        Assert.Contains("-> Movimento: 2 Campo: Codice prodotto Errore: (Scarto) Codice prodotto non presente", strLog)
        ' an empty reply writes only the heading
        o.ElaboraEsito("")
        Assert.False(o.LogError)
    End Sub

    <Fact>
    Public Sub AnnullamentoSiFermaAlDatabaseDelleAccise()
        Dim oCle As CLE15HHLC = Consolle()
        Dim oApp As New CLE__APP(oCle.oApp.Dir) With {.Ditta = "PROVA"}
        oCle.oApp = oApp
        Dim oPar As New CLE__CLDP With {.strTipo = "B", .nAnno = 2026, .strAlfpar = "A", .lNumpar = 12}
        ' the form is created by name and given its entity and document, as its caller does
        Using frm As FRM15HH10 = Assert.IsType(Of FRM15HH10)(HostLoader.CreaOggetto("FRM15HH10"))
            Assert.True(frm.Init(New CLE__MENU(oApp), oPar, "PROVA"))
            frm.oCleHhlc = oCle
            frm.Show()
            Assert.Equal("26ITABC000000000012", frm.edArcRiferimento.Text)
            ' no reason and no AcciseAuto.DLL in the components folder
            frm.InvioFlusso(False)
            Assert.Equal({"INFO: Non è stato indicato il motivo dell'annullamento. Non è possibile generare il file.",
                          "INFO: Non è stata specificata la posizione del programma AcciseAuto.DLL. Non è possibile generare il file."}, oApp.Messaggi.ToArray())
            ' reason "Altro" needs the extra information
            Directory.CreateDirectory(oApp.CmbDir)
            File.Copy(GetType(AcciseAuto.cIE810).Assembly.Location, Path.Combine(oApp.CmbDir, "AcciseAuto.DLL"))
            frm.cbMotivoAnnullamento.SelectedValue = "0"
            oApp.Messaggi.Clear()
            frm.InvioFlusso(False)
            Assert.Equal({"INFO: Se il motivo dell'anullamento è 'Altro' bisogna inserire le informazioni aggiuntive. Non è possibile generare il file."}, oApp.Messaggi.ToArray())
            ' checks passed: cIE810 reads the company's excise settings from SQL Server (oApp.Db), which is not here
            frm.cbMotivoAnnullamento.SelectedValue = "1"
            oApp.Messaggi.Clear()
            frm.InvioFlusso(False)
            Assert.True(oCle.LogError)
            Assert.Contains("Errore LeggiImpostazioni", File.ReadAllText(oCle.LogFileName))
        End Using
    End Sub

    <Fact>
    Public Sub RicevimentoConLingueDistinte()
        Dim oCle As CLE15HHLC = Consolle()
        Dim oApp As New CLE__APP(oCle.oApp.Dir) With {.Ditta = "PROVA"}
        oCle.oApp = oApp
        Using frm As FRM15HH18 = Assert.IsType(Of FRM15HH18)(HostLoader.CreaOggetto("FRM15HH18"))
            Assert.True(frm.Init(New CLE__MENU(oApp), New CLE__CLDP, "PROVA"))
            frm.oCleHhlc = oCle
            frm.Show()
            ' the consignee's language leaves the place of delivery's and the information's unchosen, as the send reads them
            frm.cbDestinatarioLinguaDescrizioni.SelectedValue = "fr"
            Assert.Equal({"fr", "", ""}, {frm.cbDestinatarioLinguaDescrizioni.SelectedValue, CLN__STD.NTSCStr(frm.cbLuogoDestinazioneLinguaDescrizioni.SelectedValue), CLN__STD.NTSCStr(frm.cbLinguaInformazioni.SelectedValue)})
        End Using
    End Sub
End Class
