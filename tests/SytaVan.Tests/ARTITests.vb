Imports SytaVan
Imports Xunit

''' <summary>Extra wine data of an article (FRM15ARTI, 031; its pieces .2 to .8 and FRM15Artindex built as
''' one form): opened by the host start as the host's article form opens it, with the article entity
''' (CLFMGARTI in place of CLEMGARTI) and the article code.</summary>
Public Class ARTITests
    <Fact>
    Public Sub DatiAggiuntiviDellArticoloSiLeggonoESiSalvano()
        Dim oCld As CLD__BASE = HostDbProva.NuovoDb()
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhlitri, ar_unmis, ar_geslotti) VALUES ('PROVA', 'ROSSO1', 'Rosso della casa', 0.75, 'BT', 'N'), ('PROVA', 'BIANCO1', 'Bianco', 1.5, 'BT', 'N')")
        oCld.Execute("INSERT INTO tabhhvi (codditt, tb_codhhvi, tb_deshhvi) VALUES ('PROVA', 5, 'Montepulciano')")
        Dim oApp As New CLE__APP
        oApp.Ditta = "PROVA"
        Dim oMenu As New CLE__MENU(oApp)
        ' without an article (or with one not in the archive) the form is not opened
        Assert.Null(HostStart.ApriForm(oMenu, "FRM15ARTI"))
        Dim frm As FRM15ARTI = Assert.IsType(Of FRM15ARTI)(HostStart.ApriForm(oMenu, "FRM15ARTI", "BIANCO1"))
        Assert.IsType(Of CLFMGARTI)(frm.oCleArti)
        frm.Show()
        Application.DoEvents()
        Assert.Equal("BIANCO1", CStr(frm.dsArti.Tables("ARTICO").Rows(0)!ar_codart))
        Assert.Equal(1.5D, CLN__STD.NTSCDec(frm.edAr_hhlitri.Text))
        frm.edAr_hhlitri.Focus()
        frm.edAr_hhlitri.Text = "3"
        ' the description the entity fills for the vine code is shown
        frm.edAr_hhcodviti.Focus()
        frm.edAr_hhcodviti.Text = "5"
        frm.ValidaLastControl()
        Assert.Equal("Montepulciano", frm.lbXx_hhcodviti.Text)
        oApp.Risposte.Enqueue(DialogResult.Yes)
        Assert.True(frm.Salva())
        Assert.Equal(3D, CDec(oCld.OpenRecordset("SELECT ar_hhlitri FROM artico WHERE ar_codart = 'BIANCO1'").Rows(0)(0)))
        ' saved, the form closes without asking again (empty number boxes included)
        frm.Close()
        Assert.True(frm.IsDisposed)
        Assert.Single(oApp.Messaggi, Function(m) m.StartsWith("ASK"))
    End Sub

    <Fact>
    Public Sub CodiceVitignoPrendeSoloCifre()
        HostDbProva.NuovoDb().Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis, ar_geslotti) VALUES ('PROVA', 'VINO01', 'Vino', 'BT', 'N')")
        Dim frm As FRM15ARTI = HostStart.ApriForm(New CLE__MENU(New CLE__APP With {.Ditta = "PROVA"}), "FRM15ARTI", "VINO01")
        frm.Show()
        ' letters, and a comma in a box without decimals, typed (WM_CHAR, as from the keyboard) are ignored
        Dim tb As TextBox = frm.edAr_hhcodviti.Controls.OfType(Of TextBox).First
        Dim Digita = Sub(str As String)
                         For Each c As Char In str
                             GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tb, {Message.Create(tb.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
                         Next
                     End Sub
        Digita("a5,b")
        Assert.Equal("5", frm.edAr_hhcodviti.Text)
        ' "-" only as the first character, once; in the litres only the machine's decimal separator, once
        Digita("1-0")
        tb.Select(0, 0)
        Digita("-")
        tb.Select(0, 0)
        Digita("7-")
        Assert.Equal("-510", frm.edAr_hhcodviti.Text)
        Dim strSep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        tb = frm.edAr_hhlitri.Controls.OfType(Of TextBox).First
        Digita("2" & If(strSep = ".", ",", ".") & strSep & "2" & strSep & "5")
        Assert.Equal("2" & strSep & "25", frm.edAr_hhlitri.Text)
        ' a lone "-" is no number: the vine code is left empty and the form closes
        frm.edAr_hhcodviti.Focus()
        frm.edAr_hhcodviti.Text = "-"
        frm.Close()
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub ApertoEChiusoNonScriveNulla()
        Dim oCld As CLD__BASE = HostDbProva.NuovoDb()
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhtipoart, ar_hhmetodospu, ar_hhnaturaspu) VALUES ('PROVA', 'VINO02', 'Spumante', 'V', 'CHARMAT', 'BRUT')")
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim frm As FRM15ARTI = HostStart.ApriForm(New CLE__MENU(oApp), "FRM15ARTI", "VINO02")
        frm.Show()
        Application.DoEvents()
        frm.Close()
        Assert.Empty(oApp.Messaggi)
        ' the type the user picks is written and saved
        frm = HostStart.ApriForm(New CLE__MENU(oApp), "FRM15ARTI", "VINO02")
        frm.Show()
        frm.cbAr_hhtipoart.SelectedValue = "S"
        oApp.Risposte.Enqueue(DialogResult.Yes)
        frm.Close()
        Assert.Equal("S|CHARMAT|BRUT", String.Join("|", oCld.OpenRecordset("SELECT ar_hhtipoart, ar_hhmetodospu, ar_hhnaturaspu FROM artico").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub RipristinaRigaDelPaeseDiProvenienza()
        HostDbProva.NuovoDb().Execute("INSERT INTO artico (codditt, ar_codart, ar_descr) VALUES ('PROVA', 'VINO03', 'Vino'); INSERT INTO tabhhpapr VALUES ('PROVA', 'VINO03', 'IT')")
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim frm As FRM15ARTI = HostStart.ApriForm(New CLE__MENU(oApp), "FRM15ARTI", "VINO03")
        frm.Show()
        CType(frm.NtsTabPage6.Parent, NTSTabControl).SelectedTabPage = frm.NtsTabPage6
        frm.grvPaesiProvenienza.Focus()
        Application.DoEvents()
        frm.dsArti.Tables("TABHHPAPR").Rows(0)!pp_codhhpp = "FR"
        ' with the countries grid focused, "Ripristina riga" puts the country back
        oApp.Risposte.Enqueue(DialogResult.Yes)
        frm.tlbRecordRipristina_ItemClick(Nothing, Nothing)
        Assert.Equal("IT", CStr(frm.dsArti.Tables("TABHHPAPR").Rows(0)!pp_codhhpp))
    End Sub
End Class
