Imports SytaVan
Imports Xunit

''' <summary>MAF registers (HHRM): form FRM15HHRM over CLE15HHRM (written for it) on TABHHRM.</summary>
Public Class HHRMTests
    ''' <summary>
    ''' Each test's own database, created by the constructor.
    ''' </summary>
    Private ReadOnly oCld As CLD__BASE
    Private ReadOnly oApp As New CLE__APP

    ''' <summary>
    ''' Seeds warehouses 1 and 2 and one register: code 1 on warehouse 2 with last row 12, so the
    ''' form opens on a saved record.
    ''' </summary>
    Public Sub New()
        oCld = HostDbProva.NuovoDb()
        oApp.Ditta = "PROVA"
        oCld.Execute("INSERT INTO tabmaga (codditt, tb_codmaga, tb_desmaga) VALUES ('PROVA', 1, 'Cantina'), ('PROVA', 2, 'Deposito')")
        oCld.Execute("INSERT INTO tabhhrm (codditt, tb_codhhrm, tb_codmaga, tb_deshhrm, tb_progreg) VALUES ('PROVA', 1, 2, 'Registro deposito', 12)")
    End Sub

    <Fact>
    Public Sub NuovoRegistroDalFormSiSalva()
        Dim frm As FRM15HHRM = Assert.IsType(Of FRM15HHRM)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15HHRM"))
        frm.Show()
        Application.DoEvents()
        ' The form's DataSet. Row 0 is the seeded register.
        Dim dt As DataTable = frm.dsHhrm.Tables("TABHHRM")
        ' xx_codmaga carries the description looked up from tb_codmaga 2.
        Assert.Equal("Deposito", CStr(dt.Rows(0)!xx_codmaga))
        ' A freshly opened record counts as unchanged.
        Assert.False(frm.oCleHhrm.RecordIsChanged())
        frm.tlbNuovo.PerformClick()
        ' typed in the boxes, written to the row as the boxes are left
        For Each p As Tuple(Of Control, String) In {Tuple.Create(Of Control, String)(frm.edTb_codhhrm, "3"), Tuple.Create(Of Control, String)(frm.edTb_deshhrm, "Registro imbottigliamento"), Tuple.Create(Of Control, String)(frm.edTb_codmaga, "1")}
            p.Item1.Text = p.Item2
            p.Item1.DataBindings(0).WriteValue()
        Next
        ' Row 1 is the new record. Writing warehouse 1 filled in its description.
        Assert.Equal("Cantina", CStr(dt.Rows(1)!xx_codmaga))
        ' The answer for the confirmation asked during the save.
        oApp.Risposte.Enqueue(DialogResult.Yes)
        Assert.True(frm.Salva())
        ' The seeded register plus the new code 3.
        Assert.Equal(2L, CLng(oCld.OpenRecordset("SELECT COUNT(*) FROM tabhhrm").Rows(0)(0)))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub NuovoRegistroNonToccatoSiChiude()
        ' With the table empty, the form opens on an added row.
        oCld.Execute("DELETE FROM tabhhrm")
        Dim frm As FRM15HHRM = Assert.IsType(Of FRM15HHRM)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15HHRM"))
        frm.Show()
        Application.DoEvents()
        ' an empty table opens on a new record: closed untouched, it asks nothing and writes nothing
        Assert.Equal(DataRowState.Added, frm.dsHhrm.Tables("TABHHRM").Rows(0).RowState)
        frm.Close()
        ' Close went through to disposal without holding the form open.
        Assert.True(frm.IsDisposed)
        Assert.Empty(oApp.Messaggi)
        Assert.Equal(0L, CLng(oCld.OpenRecordset("SELECT COUNT(*) FROM tabhhrm").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub NuovoRegistroLasciatoNonSiScrive()
        Dim frm As FRM15HHRM = Assert.IsType(Of FRM15HHRM)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15HHRM"))
        frm.Show()
        Application.DoEvents()
        ' a new record left untouched is no record: the register before it is changed and saved, then deleted
        frm.tlbNuovo.PerformClick()
        frm.tlbPrecedente.PerformClick()
        frm.edTb_deshhrm.Text = "Registro cantina"
        frm.edTb_deshhrm.DataBindings(0).WriteValue()
        oApp.Risposte.Enqueue(DialogResult.Yes)
        Assert.True(frm.Salva())
        ' Only register 1, with its new description, is stored. The blank record was not written.
        Assert.Equal("1|Registro cantina", String.Join(";", oCld.OpenRecordset("SELECT tb_codhhrm, tb_deshhrm FROM tabhhrm").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "|" & r(1).ToString)))
        frm.tlbNuovo.PerformClick()
        frm.tlbPrecedente.PerformClick()
        oApp.Risposte.Enqueue(DialogResult.Yes)
        ' The delete hits register 1, the record moved back to. The table ends empty with no error
        ' messages.
        frm.tlbCancella.PerformClick()
        Assert.Equal(0L, CLng(oCld.OpenRecordset("SELECT COUNT(*) FROM tabhhrm").Rows(0)(0)))
        Assert.Empty(oApp.Messaggi.Where(Function(m) m.StartsWith("ERR")))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub CodiceZeroEMagazzinoInesistenteSonoRifiutati()
        Dim obj As Object = Nothing, strErr As String = ""
        ' Builds the entity directly, without a form. strErr becomes the failure text of the
        ' assert.
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15HHRM", "BE15HHRM", obj, strErr, False, "", ""), strErr)
        Dim oHhrm As CLE15HHRM = CType(obj, CLE15HHRM)
        Dim lMsg As New List(Of String)
        ' Collects every message the entity raises, in order.
        AddHandler oHhrm.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs) lMsg.Add(e.Message)
        oHhrm.Init(oApp, Nothing, Nothing, "TABHHRM", False, "", "")
        Dim ds As DataSet = Nothing
        ' Apri fills ds by reference with the company's registers.
        Assert.True(oHhrm.Apri("PROVA", ds))
        oHhrm.Nuovo()
        ' Nuovo put the blank record after the seeded one.
        Dim r As DataRow = ds.Tables("TABHHRM").Rows(1)
        r!tb_codmaga = 9
        ' Warehouse 9 does not exist, so the entity sets the column back to 0 at once.
        Assert.Equal(0, CInt(r!tb_codmaga))
        ' Refused because the register code is still 0. The messages come in order: first the
        ' warehouse refusal, then the code one.
        Assert.False(oHhrm.Salva(False))
        Assert.Equal({"Codice magazzino '9' inesistente", "Inserire un codice registro MAF diverso da zero"}, lMsg.ToArray())
    End Sub

    <Fact>
    Public Sub CaselleMostranoLaRigaDopoRipristinoERifiuto()
        ' A second register, so the form has more than one record to move across.
        oCld.Execute("INSERT INTO tabhhrm (codditt, tb_codhhrm, tb_codmaga, tb_deshhrm, tb_progreg) VALUES ('PROVA', 2, 1, 'Registro cantina', 3)")
        Dim frm As FRM15HHRM = Assert.IsType(Of FRM15HHRM)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15HHRM"))
        frm.Show()
        Application.DoEvents()
        ' typed, not yet left, then restored (F8): the box shows the row again and nothing is left to save
        frm.edTb_deshhrm.Text = "Da non salvare"
        oApp.Risposte.Enqueue(DialogResult.Yes)
        frm.tlbRipristina.PerformClick()
        ' The box shows the first register again, read from the row.
        Assert.Equal("Registro deposito", frm.edTb_deshhrm.Text)
        ' No change remains, and Salva succeeds.
        Assert.True(frm.Salva())
        ' a warehouse the entity refuses: the box shows the 0 the row keeps
        frm.tlbNuovo.PerformClick()
        ' ValidaLastControl checks the box that has focus, so the box must get focus first.
        frm.edTb_codmaga.Focus()
        frm.edTb_codmaga.Text = "9"
        frm.ValidaLastControl()
        ' The row keeps 0 after the refusal, and the box shows it.
        Assert.Equal("0", frm.edTb_codmaga.Text)
        frm.Dispose()
        ' Register 1 keeps its stored description throughout.
        Assert.Equal("Registro deposito", CStr(oCld.OpenRecordset("SELECT tb_deshhrm FROM tabhhrm WHERE tb_codhhrm = 1").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub UnicoRegistroRipristinatoSiModificaESiSalva()
        Dim frm As FRM15HHRM = Assert.IsType(Of FRM15HHRM)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15HHRM"))
        frm.Show()
        Application.DoEvents()
        ' the only register, restored: the boxes show it again and a later edit is saved
        frm.edTb_deshhrm.Text = "Da non salvare"
        oApp.Risposte.Enqueue(DialogResult.Yes)
        ' With a single record, restoring must still rebind the boxes to it.
        frm.tlbRipristina.PerformClick()
        Assert.Equal("Registro deposito", frm.edTb_deshhrm.Text)
        frm.edTb_deshhrm.Text = "Registro cantina"
        ' This edit is written to the row, unlike the restored one, so it is the one that gets
        ' saved.
        frm.edTb_deshhrm.DataBindings(0).WriteValue()
        oApp.Risposte.Enqueue(DialogResult.Yes)
        Assert.True(frm.Salva())
        frm.Dispose()
        Assert.Equal("Registro cantina", CStr(oCld.OpenRecordset("SELECT tb_deshhrm FROM tabhhrm WHERE tb_codhhrm = 1").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub CaselleFuoriDalleRegoleFermanoIlSalvataggio()
        Dim frm As FRM15HHRM = Assert.IsType(Of FRM15HHRM)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15HHRM"))
        frm.Show()
        Application.DoEvents()
        frm.tlbNuovo.PerformClick()
        frm.edTb_codhhrm.Focus()
        ' The code is set but the description is still empty.
        frm.edTb_codhhrm.Text = "3"
        frm.edTb_codmaga.Text = "1"
        ' Refused for the empty description.
        Assert.False(frm.Salva())
        frm.edTb_deshhrm.Text = "Registro imbottigliamento"
        frm.edTb_codmaga.Text = "0"
        ' Now refused for warehouse 0, which is outside 1–9999.
        Assert.False(frm.Salva())
        ' Exactly the two refusals, each with the ERR prefix, in order.
        Assert.Equal({"ERR: Il campo Descrizione registro MAF deve essere compilato.", "ERR: Il campo Codice magazzino deve essere compreso tra 1 e 9999."}, oApp.Messaggi.ToArray())
        frm.Dispose()
        ' Only the seeded register is in the table.
        Assert.Equal(1L, CLng(oCld.OpenRecordset("SELECT COUNT(*) FROM tabhhrm").Rows(0)(0)))
    End Sub
End Class
