Imports SytaVan
Imports Xunit

''' <summary>Member deductions/refunds (TRAT): form FRM15TRAT over entity CLE15TRAT and
''' CLD15TRAT, created as the form does (NTSIstanziaDll "BE15TRAT"), on a database file made by the test.</summary>
Public Class TRATTests
    ''' <summary>
    ''' Data layer over a database made for this instance. xUnit builds a new instance for each
    ''' test, so every test starts from the same three seeded deductions.
    ''' </summary>
    Private ReadOnly oCld As CLD__BASE
    Private ReadOnly oApp As New CLE__APP
    Private ReadOnly oTrat As CLE15TRAT
    ''' <summary>
    ''' Collects the Message of every RemoteEvent the entity raises, so validation messages can be
    ''' asserted after Salva.
    ''' </summary>
    Private ReadOnly lMsg As New List(Of String)

    Public Sub New()
        oCld = HostDbProva.NuovoDb()
        oApp.Ditta = "PROVA"
        ' Seeds year 2026 in tabanaz, members 1001 and 1002, deductions account 2001 of type 'S',
        ' and three rows: two for 2026 and one for 2025 that the year filter must leave out.
        For Each s As String In {
            "INSERT INTO tabanaz (codditt, tb_escomp) VALUES ('PROVA', 2026)",
            "INSERT INTO anagra (codditt, an_conto, an_descr1, an_tipo) VALUES ('PROVA', 1001, 'Rossi Mario', 'F'), ('PROVA', 1002, 'Bianchi Anna', 'F'), ('PROVA', 2001, 'Trattenute conferimenti', 'S')",
            "INSERT INTO hhtrattenute (codditt, tr_anno, tr_conto, tr_contotrattenute, tr_descrizione, tr_descrtrattenute, tr_importo) VALUES ('PROVA', 2026, 1001, 2001, 'Quota', 'Trattenute conferimenti', 150), ('PROVA', 2026, 1002, 2001, 'Rimborso', 'Trattenute conferimenti', -80), ('PROVA', 2025, 1001, 2001, 'Vecchia', '', 10)"}
            oCld.Execute(s)
        Next
        Dim obj As Object = Nothing, strErr As String = ""
        ' Creates the entity the same way the form does. If loading fails, strErr becomes the
        ' assertion message.
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15TRAT", "BE15TRAT", obj, strErr, False, "", ""), strErr)
        oTrat = CType(obj, CLE15TRAT)
        AddHandler oTrat.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs) lMsg.Add(e.Message)
        ' Binds the entity to the HHTRATTENUTE table. The next check proves Init chose CLD15TRAT
        ' as its data layer.
        Assert.True(oTrat.Init(oApp, Nothing, Nothing, "HHTRATTENUTE", False, "", ""))
        Assert.IsType(Of CLD15TRAT)(oTrat.ocldBase)
    End Sub

    <Fact>
    Public Sub NuovaTrattenutaDelSocioSiSalvaNellAnno()
        Dim ds As DataSet = Nothing
        ' Filtering by member 1001 and year 2026 leaves one seeded row. The 1002 row is another
        ' member and the 2025 row is another year.
        oTrat.Conto = 1001 : oTrat.Anno = 2026
        Assert.True(oTrat.Apri("PROVA", ds))
        Assert.Single(ds.Tables("HHTRATTENUTE").Rows)
        Dim r As DataRow = ds.Tables("HHTRATTENUTE").NewRow()
        r!tr_conto = 1001 : r!tr_anno = 2026 : r!tr_descrizione = "Quota cantina" : r!tr_importo = 200
        ds.Tables("HHTRATTENUTE").Rows.Add(r)
        ' Setting the deductions account fills tr_descrtrattenute with the anagra description of
        ' 2001.
        r!tr_contotrattenute = 2001
        Assert.Equal("Trattenute conferimenti", CStr(r!tr_descrtrattenute))
        Assert.True(oTrat.Salva(False))
        ' Two rows are expected: the seeded 1001/2026 deduction plus the one just saved.
        Assert.Equal(2L, CLng(oCld.OpenRecordset("SELECT COUNT(*) FROM hhtrattenute WHERE tr_conto = 1001 AND tr_anno = 2026").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ContiInesistentiOZeroSonoRifiutati()
        Dim ds As DataSet = Nothing
        ' No member is set, so only the year filters, giving the two 2026 rows for 1001 and 1002.
        oTrat.Anno = 2026
        Assert.True(oTrat.Apri("PROVA", ds))
        Assert.Equal(2, ds.Tables("HHTRATTENUTE").Rows.Count)
        Dim r As DataRow = ds.Tables("HHTRATTENUTE").Rows(0)
        ' An account missing from anagra is refused and the column keeps 1001. This refusal is
        ' what raises "Conto inesistente.".
        r!tr_conto = 4242
        Assert.Equal(1001, CInt(r!tr_conto))
        ' 1002 exists in anagra, yet the deductions column refuses it and keeps 2001.
        r!tr_contotrattenute = 1002
        Assert.Equal(2001D, CDec(r!tr_contotrattenute))
        ' A new row with its deductions account left unset makes Salva fail with the 1 to 99999999
        ' range message.
        Dim n As DataRow = ds.Tables("HHTRATTENUTE").NewRow()
        n!tr_conto = 1002 : n!tr_anno = 2026
        ds.Tables("HHTRATTENUTE").Rows.Add(n)
        Assert.False(oTrat.Salva(False))
        Assert.Contains("Conto inesistente.", lMsg)
        Assert.Contains("Il conto deve essere un valore compreso tra 1 e 99999999.", lMsg)
        Dim strDescr As String = "", strErr As String = ""
        ' The account lookup used by the form returns True with the anagra description for an
        ' existing account, and False for 4242.
        Assert.True(oTrat.edConto_Validated(1002, strDescr, strErr))
        Assert.Equal("Bianchi Anna", strDescr)
        Assert.False(oTrat.edConto_Validated(4242, strDescr, strErr))
    End Sub

    <Fact>
    Public Sub FormFiltraIlSocioEStampa()
        Dim frm As FRM15TRAT = Assert.IsType(Of FRM15TRAT)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15TRAT"))
        frm.Show()
        ' Lets queued window messages run so the form finishes loading before the test drives it.
        Application.DoEvents()
        frm.edConto.Text = "1002"
        ' Setting Text does not raise Validated, so the handler is called directly to apply the
        ' member filter.
        frm.edConto_Validated(frm.edConto, EventArgs.Empty)
        Assert.Equal(1, frm.grvTabe.RowCount)
        Dim strFile As String = IO.Path.Combine(oApp.RptDir, "reports.txt")
        ' The print logs to reports.txt in the report folder. Deleting it first means the check
        ' sees only this print.
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        frm.tlbStampa.PerformClick()
        Assert.Contains("BSVITRAT.RPT", IO.File.ReadAllText(strFile))
        frm.Dispose()
    End Sub
    <Fact>
    Public Sub FormRicaricaConLaRigaOltreLeRighe()
        Dim frm As FRM15TRAT = Assert.IsType(Of FRM15TRAT)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15TRAT"))
        frm.Show()
        ' Focuses the second of the two 2026 rows, then filters to one member. The focused handle
        ' must fall back to 0, the only row left, and saving must still succeed.
        frm.FiltraGriglia()
        frm.grvTabe.FocusedRowHandle = 1
        Application.DoEvents()
        frm.edConto.Text = "1002"
        frm.edConto_Validated(frm.edConto, EventArgs.Empty)
        Application.DoEvents()
        Assert.Equal(0, frm.grvTabe.FocusedRowHandle)
        Assert.True(frm.Salva())
        frm.Dispose()
    End Sub
    <Fact>
    Public Sub FormImportoSiScriveNellaGriglia()
        Dim frm As FRM15TRAT = Assert.IsType(Of FRM15TRAT)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15TRAT"))
        frm.Show()
        frm.FiltraGriglia()
        ' Edits through the DataGridView inside grTabe, so the value takes the same path as typing
        ' in a cell.
        Dim g As DataGridView = frm.grTabe.Controls.OfType(Of DataGridView)().Single()
        g.CurrentCell = g("tr_importo", 0)
        Assert.True(g.BeginEdit(False))
        g.EditingControl.Text = "175"
        g.EndEdit()
        Assert.True(frm.Salva())
        Assert.Equal(175D, CDec(oCld.OpenRecordset("SELECT tr_importo FROM hhtrattenute WHERE tr_anno = 2026 AND tr_conto = 1001").Rows(0)(0)))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub NuovaRigaSenzaSocioPrendeLAnno()
        Dim frm As FRM15TRAT = Assert.IsType(Of FRM15TRAT)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15TRAT"))
        frm.Show()
        Application.DoEvents()
        frm.tlbNuovo.PerformClick()                              ' no member in the filter
        ' 2026 is also the tb_escomp seeded in tabanaz for PROVA.
        Assert.Equal(2026, CInt(frm.grvTabe.NTSGetCurrentDataRow()!tr_anno))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FormDiUnAltraDittaStampaQuellaDitta()
        ' A second company with its own year. The form is initialised for ALTRA while oApp.Ditta
        ' stays PROVA.
        oCld.Execute("INSERT INTO tabanaz (codditt, tb_escomp) VALUES ('ALTRA', 2026)")
        Dim frm As New FRM15TRAT
        Assert.True(frm.Init(New CLE__MENU(oApp), Nothing, "ALTRA"))
        frm.Show()
        Dim strFile As String = IO.Path.Combine(oApp.RptDir, "reports.txt")
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        frm.Stampa(0)
        ' The selection formula in the print log must name ALTRA, the form's company, not the
        ' application's.
        Assert.Contains("selezione {hhTrattenute.codditt} = 'ALTRA'", IO.File.ReadAllText(strFile))
        frm.Dispose()
    End Sub
End Class
