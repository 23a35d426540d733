Imports SytaVan
Imports Xunit

''' <summary>Extra wine data of an article (FRM15ARTI, 031; its pieces .2 to .8 and FRM15Artindex built as
''' one form): opened as the host's article form would open it, with the article entity (CLFMGARTI in
''' place of CLEMGARTI) and the article code, since no opener is in the repo.</summary>
Public Class Part031Tests
    <Fact>
    Public Sub DatiAggiuntiviDellArticoloSiLeggonoESiSalvano()
        Dim oCld As CLD__BASE = HostDbProva.NuovoDb()
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhlitri, ar_unmis, ar_geslotti) VALUES ('PROVA', 'ROSSO1', 'Rosso della casa', 0.75, 'BT', 'N'), ('PROVA', 'BIANCO1', 'Bianco', 1.5, 'BT', 'N')")
        Dim oApp As New CLE__APP
        oApp.Ditta = "PROVA"
        Dim oMenu As New CLE__MENU(oApp)
        Dim obj As Object = Nothing, strErr As String = ""
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNMGARTI", "BEMGARTI", obj, strErr), strErr)
        Dim oCle As CLFMGARTI = Assert.IsType(Of CLFMGARTI)(obj)
        Assert.True(oCle.Init(oApp, Nothing, New CLELBMENU(oApp), "", False, "", ""))
        Dim frm As FRM15ARTI = Assert.IsType(Of FRM15ARTI)(HostLoader.CreaOggetto("FRM15ARTI"))
        Assert.True(frm.Init(oMenu, New CLE__CLDP, "PROVA"))
        frm.InitEntity(oCle)
        frm.strICSCodart = "BIANCO1"
        frm.Show()
        Application.DoEvents()
        Assert.Equal("BIANCO1", CStr(frm.dsArti.Tables("ARTICO").Rows(0)!ar_codart))
        Assert.Equal(1.5D, CLN__STD.NTSCDec(frm.edAr_hhlitri.Text))
        frm.dsArti.Tables("ARTICO").Rows(0)!ar_hhlitri = 3D
        oApp.Risposte.Enqueue(DialogResult.Yes)
        Assert.True(frm.Salva())
        Assert.Equal(3D, CDec(oCld.OpenRecordset("SELECT ar_hhlitri FROM artico WHERE ar_codart = 'BIANCO1'").Rows(0)(0)))
        frm.Dispose()
    End Sub
End Class
