Imports SytaVan
Imports Xunit

''' <summary>033: the collection centres (CLE15HHRA on TABHHRA) through CLE__BASE's table handling.</summary>
Public Class Part033EntityTests
    Private Function Entita(ByVal lMsg As List(Of String)) As CLE15HHRA
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim o As Object = Nothing, strErr As String = ""
        Assert.True(NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15HHRA", "BE15HHRA", o, strErr, False, "", ""), strErr)
        Dim oCle As CLE15HHRA = CType(o, CLE15HHRA)
        AddHandler oCle.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs) lMsg.Add(e.Message)
        Assert.True(oCle.Init(oApp, Nothing, Nothing, "TABHHRA", False, "", ""))
        Return oCle
    End Function

    <Fact>
    Public Sub LoadAddChangeDeleteSave()
        Dim oCld As CLD__BASE = NuovoDb()
        oCld.Execute("INSERT INTO tabhhra (codditt, tb_codhhra, tb_deshhra, tb_indir, tb_cap, tb_local, tb_prov) VALUES ('PROVA', 1, 'Cantina sociale', 'Via Roma 1', '31020', 'Conegliano', 'TV'), ('ALTRA', 1, 'Altra ditta', '', '', '', '')")
        Dim lMsg As New List(Of String)
        Dim oCle As CLE15HHRA = Entita(lMsg)
        Dim ds As DataSet = Nothing
        Assert.True(oCle.Apri("PROVA", ds))
        Dim dt As DataTable = ds.Tables("TABHHRA")
        Assert.Equal(1, dt.Rows.Count)                      ' only the rows of the company
        Assert.False(oCle.RecordIsChanged)

        ' a new row gets the company and the defaults of SetDefaultValue
        oCle.Nuovo()
        Dim dr As DataRow = dt.Rows(1)
        Assert.Equal("PROVA", dr!codditt)
        Assert.Equal(" ", dr!tb_deshhra)
        dr!tb_codhhra = 2
        dr!tb_deshhra = "Centro di Vittorio"
        dt.Rows(0)!tb_local = "Susegana"
        Assert.True(oCle.RecordIsChanged)
        Assert.True(oCle.Salva(False))
        Assert.False(oCle.RecordIsChanged)
        Dim dtDb As DataTable = oCld.OpenRecordset("SELECT * FROM tabhhra WHERE codditt = 'PROVA' ORDER BY tb_codhhra")
        Assert.Equal(2, dtDb.Rows.Count)
        Assert.Equal("Susegana", dtDb.Rows(0)!tb_local)
        Assert.Equal("Centro di Vittorio", dtDb.Rows(1)!tb_deshhra)

        ' delete, then a change given up with Ripristina
        dt.Rows(0).Delete()
        Assert.True(oCle.Salva(True))
        dt.Rows(0)!tb_deshhra = "Da non salvare"
        Assert.True(oCle.Ripristina(0, ""))
        Assert.True(oCle.Salva(False))
        dtDb = oCld.OpenRecordset("SELECT * FROM tabhhra ORDER BY codditt, tb_codhhra")
        Assert.Equal(2, dtDb.Rows.Count)
        Assert.Equal("ALTRA", dtDb.Rows(0)!codditt)
        Assert.Equal("Centro di Vittorio", dtDb.Rows(1)!tb_deshhra)
        Assert.Empty(lMsg)
    End Sub

    <Fact>
    Public Sub CodeZeroOrUsedIsRefused()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim lMsg As New List(Of String)
        Dim oCle As CLE15HHRA = Entita(lMsg)
        Dim ds As DataSet = Nothing
        Assert.True(oCle.Apri("PROVA", ds))
        Dim dt As DataTable = ds.Tables("TABHHRA")
        ' a row left with code 0 stops the save
        oCle.Nuovo()
        dt.Rows(0)!tb_deshhra = "Senza codice"
        Assert.False(oCle.Salva(False))
        Assert.Contains("Inserire un codice centro di raccolta compreso tra 1 e 9999", lMsg)
        Assert.Equal(0, oCld.OpenRecordset("SELECT * FROM tabhhra").Rows.Count)
        ' a code already held by another row is put back
        dt.Rows(0)!tb_codhhra = 5
        oCle.Nuovo()
        dt.Rows(1)!tb_codhhra = 5
        Assert.Equal(0, CInt(dt.Rows(1)!tb_codhhra))
        Assert.Contains("Il codice centro di raccolta inserito è già stato utilizzato. Inserire un codice non utilizzato", lMsg)
        dt.Rows(1)!tb_codhhra = 6
        Assert.True(oCle.Salva(False))
        Assert.Equal(2, oCld.OpenRecordset("SELECT * FROM tabhhra WHERE codditt = 'PROVA'").Rows.Count)
    End Sub
End Class
