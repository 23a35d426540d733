Imports SytaVan
Imports Xunit

''' <summary>The lot master FRMMGANLO from the host start, on the host's CLEMGANLO.</summary>
Public Class ANLOTests
    Private Shared Function Lotti() As CLD__BASE
        Dim oCld As CLD__BASE = NuovoDb()
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'VINO1', 'Rosso di collina')")
        oCld.Execute("INSERT INTO analotti (codditt, alo_codart, alo_lotto, alo_lottox, alo_descr) VALUES ('PROVA', 'VINO1', 1, '1', 'Vendemmia 2025')")
        oCld.Execute("INSERT INTO analotti (codditt, alo_codart, alo_lotto, alo_lottox, alo_descr) VALUES ('PROVA', 'VINO1', 2, '2', 'Vendemmia 2026')")
        oCld.Execute("INSERT INTO anaditac (codditt, ac_lotti2) VALUES ('PROVA', 'N')")
        Return oCld
    End Function

    <Fact>
    Public Sub LotsOfAnArticleAreChangedSavedAndPrinted()
        Dim oCld As CLD__BASE = Lotti()
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        ' opened as its callers open it: "APRI;" and the article, then the lot
        Dim frm As FRMMGANLO = Assert.IsType(Of FRMMGANLO)(HostStart.ApriForm(New CLE__MENU(oApp), "FRMMGANLO", "APRI;" & "VINO1".PadRight(18) & " 2"))
        frm.Show()
        Assert.Equal(2, frm.dsAnlo.Tables("ANALOTTI").Rows.Count)
        Assert.Contains("Rosso di collina", frm.lbDescrizioneArticolo.Text)
        ' the columns the form wants filled: alphanumeric id, expiry, first load date
        With frm.dsAnlo.Tables("ANALOTTI").Rows(1)
            !alo_descr = "Riserva 2026"
            !alo_codalf = "R26"
            !alo_dtscad = #10/2/2028#
            !alo_dtcarbus = #10/2/2026#
        End With
        oApp.Risposte.Enqueue(DialogResult.Yes)
        Assert.True(frm.Salva())
        Assert.Equal("Riserva 2026", oCld.OpenRecordset("SELECT alo_descr FROM analotti WHERE alo_lotto = 2").Rows(0)(0))

        frm.tlbStampa_ItemClick(Nothing, Nothing)
        Dim strRpt As String = IO.File.ReadAllText(New CLE__MENU(oApp).ReportLogFile)
        Assert.Contains("{ANALOTTI.alo_codart} = 'VINO1'", strRpt)
        frm.Close()
    End Sub

    <Fact>
    Public Sub QualityNeedsACodeAndPurgeKeepsLotsInUse()
        Dim oCld As CLD__BASE = Lotti()
        oCld.Execute("INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_lotto) VALUES ('PROVA', 'B', 2026, ' ', 1, 1, 'VINO1', 2)")
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim frm As FRMMGANLO = Assert.IsType(Of FRMMGANLO)(HostStart.ApriForm(New CLE__MENU(oApp), "FRMMGANLO", "APRI;" & "VINO1".PadRight(18) & " 1"))
        frm.Show()
        ' the quality parameters want a quality code on the lot first
        frm.tlbParametri_ItemClick(Nothing, Nothing)
        Assert.Contains(oApp.Messaggi, Function(s) s.Contains("codice parametro qualità valido"))
        ' the purge asks first: No keeps everything; Yes removes lot 1, which no line uses
        oApp.Risposte.Enqueue(DialogResult.No)
        frm.tlbDeleteEx_ItemClick(Nothing, Nothing)
        Assert.Equal(2, oCld.OpenRecordset("SELECT * FROM analotti").Rows.Count)
        oApp.Risposte.Enqueue(DialogResult.Yes)
        frm.tlbDeleteEx_ItemClick(Nothing, Nothing)
        Assert.Equal("2", String.Join("|", oCld.OpenRecordset("SELECT alo_lotto FROM analotti").Select().Select(Function(r) r(0).ToString)))
    End Sub
End Class
