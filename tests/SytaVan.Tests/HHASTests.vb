Imports SytaVan
Imports Xunit

''' <summary>Articles assigned to agents per year (CLE15HHAS / CLD15HHAS, table tabhhas).</summary>
Public Class HHASTests
    ''' <summary>
    ''' Seeds article VINO1 and agents 1 (Rossi) and 2 (Bianchi) for PROVA, then creates and
    ''' initialises the entity on table tabhhas.
    ''' </summary>
    Private Function Entita(ByVal oCld As CLD__BASE) As CLE15HHAS
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'VINO1', 'Vino rosso')")
        oCld.Execute("INSERT INTO tabcage (codditt, tb_codcage, tb_descage) VALUES ('PROVA', 1, 'Rossi'); INSERT INTO tabcage (codditt, tb_codcage, tb_descage) VALUES ('PROVA', 2, 'Bianchi')")
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim o As Object = Nothing, strErr As String = ""
        Assert.True(NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15HHAS", "BE15HHAS", o, strErr), strErr)
        Dim oCle As CLE15HHAS = CType(o, CLE15HHAS)
        Assert.True(oCle.Init(oApp, Nothing, Nothing, "tabhhas", False, "", ""))
        ' Init must have set up oCldHhas as the CLD15HHAS data object.
        Assert.IsType(Of CLD15HHAS)(oCle.oCldHhas)
        Return oCle
    End Function

    <Fact>
    Public Sub CaricaAgentiMancantiThenRicalcoloPrenotato()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oCle As CLE15HHAS = Entita(oCld)
        ' The company is set after Init, before any method that reads it.
        oCle.strDittaCorrente = "PROVA"
        ' another company with the same article, its own agent 3, and agent 1 already assigned there
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('ALTRA', 'VINO1', 'Altro vino')")
        oCld.Execute("INSERT INTO tabcage (codditt, tb_codcage, tb_descage) VALUES ('ALTRA', 3, 'Verdi')")
        oCld.Execute("INSERT INTO tabhhas (codditt, tb_anno, tb_codhhar, tb_codhhcage) VALUES ('ALTRA', 2026, 'VINO1', 1)")
        ' Adds one row for each PROVA agent for 2026 and VINO1. ALTRA's agent 3 and its existing
        ' assignment are ignored, which leaves 2 rows.
        Assert.True(oCle.CaricaAgentiMancanti(2026, "VINO1", "N"))
        Assert.True(oCle.CaricaAgentiMancanti(2026, "VINO1", "N"))   ' agents already there are not added again
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT * FROM tabhhas WHERE codditt = 'PROVA' ORDER BY tb_codhhcage")
        Assert.Equal(2, dtt.Rows.Count)
        ' Each row carries the article and agent descriptions.
        Assert.Equal("Vino rosso", dtt.Rows(0)!tb_deshhar)
        Assert.Equal("Bianchi", dtt.Rows(1)!tb_deshhcage)

        ' two order lines of agent 1 delivered in 2026, one in 2025, one of agent 2 of another kind
        oCld.Execute("INSERT INTO testord (codditt, td_tipork, td_anno, td_serie, td_numord, td_codagen) VALUES ('PROVA', 'R', 2026, 'A', 1, 1)")
        oCld.Execute("INSERT INTO testord (codditt, td_tipork, td_anno, td_serie, td_numord, td_codagen) VALUES ('PROVA', 'O', 2026, 'A', 2, 2)")
        oCld.Execute("INSERT INTO movord (codditt, mo_tipork, mo_anno, mo_serie, mo_numord, mo_riga, mo_codart, mo_quant, mo_datcons) VALUES ('PROVA', 'R', 2026, 'A', 1, 1, 'VINO1', 10, '2026-03-01 00:00:00')")
        oCld.Execute("INSERT INTO movord (codditt, mo_tipork, mo_anno, mo_serie, mo_numord, mo_riga, mo_codart, mo_quant, mo_datcons) VALUES ('PROVA', 'R', 2026, 'A', 1, 2, 'VINO1', 5, '2026-04-01 00:00:00')")
        oCld.Execute("INSERT INTO movord (codditt, mo_tipork, mo_anno, mo_serie, mo_numord, mo_riga, mo_codart, mo_quant, mo_datcons) VALUES ('PROVA', 'R', 2026, 'A', 1, 3, 'VINO1', 7, '2025-12-01 00:00:00')")
        oCld.Execute("INSERT INTO movord (codditt, mo_tipork, mo_anno, mo_serie, mo_numord, mo_riga, mo_codart, mo_quant, mo_datcons) VALUES ('PROVA', 'O', 2026, 'A', 2, 1, 'VINO1', 9, '2026-03-01 00:00:00')")
        ' Gives agent 2 a stale quantity so the recalculation can be seen to reset it.
        oCld.Execute("UPDATE tabhhas SET tb_qtaord = 99 WHERE tb_codhhcage = 2")
        ' Agent 1 sums its 'R' lines delivered in 2026, 10 + 5 = 15; the 2025 line of 7 is left
        ' out. Agent 2's only line is of kind 'O', so its total becomes 0.
        Assert.True(oCle.RicalcoloPrenotato(2026))
        dtt = oCld.OpenRecordset("SELECT tb_codhhcage, tb_qtaord FROM tabhhas WHERE codditt = 'PROVA' ORDER BY tb_codhhcage")
        Assert.Equal(15D, CDec(dtt.Rows(0)!tb_qtaord))
        Assert.Equal(0D, CDec(dtt.Rows(1)!tb_qtaord))
    End Sub

    <Fact>
    Public Sub ColumnChecksAndTestPreSalva()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oCle As CLE15HHAS = Entita(oCld)
        Dim lMsg As New List(Of String)
        AddHandler oCle.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs) lMsg.Add(e.Message)
        Dim ds As New DataSet
        Assert.True(oCle.Apri("PROVA", ds))
        Dim dtt As DataTable = ds.Tables("tabhhas")

        ' an unknown article or agent is refused and the row keeps its value; a known one gets its description
        Dim dtr As DataRow = dtt.NewRow
        ' The row is added first so that setting a column runs the checks.
        dtt.Rows.Add(dtr)
        dtr!tb_codhhar = "nessuno"
        ' A refused code puts the cell back to "".
        Assert.Equal("", dtr!tb_codhhar)
        Assert.Contains("Codice articolo NESSUNO non corretto", lMsg)
        dtr!tb_codhhar = "vino1"
        ' A known code typed in lower case is stored upper-cased.
        Assert.Equal("VINO1", dtr!tb_codhhar)
        Assert.Equal("Vino rosso", dtr!tb_deshhar)
        dtr!tb_codhhcage = 7
        ' Agent 7 is not in tabcage, so it is refused.
        Assert.Contains("Codice agente 7 non corretto", lMsg)

        ' an agent of 0 is refused at save time; a good row is saved; the same row again is a duplicate
        Assert.False(oCle.Salva(False))
        Assert.Contains("Inserire un codice agente valido.", lMsg)
        dtr!tb_codhhcage = 1
        dtr!tb_anno = 2026
        ' A valid agent fills tb_deshhcage.
        Assert.Equal("Rossi", dtr!tb_deshhcage)
        Assert.True(oCle.Salva(False))
        Dim dtr2 As DataRow = dtt.NewRow
        dtt.Rows.Add(dtr2)
        ' The blank second row fails on its article first.
        Assert.False(oCle.Salva(False))
        Assert.Contains("Inserire un codice articolo valido.", lMsg)
        dtr2!tb_codhhar = "VINO1" : dtr2!tb_codhhcage = 1 : dtr2!tb_anno = 2026
        ' The same article, agent and year as the saved row is refused, and the table keeps its
        ' single row.
        Assert.False(oCle.Salva(False))
        Assert.Contains("Record già presente con queste caratteristiche", lMsg)
        Assert.Equal(1, oCld.OpenRecordset("SELECT * FROM tabhhas").Rows.Count)
    End Sub
End Class
