Imports System.Globalization
Imports System.Threading
Imports SytaVan
Imports Xunit

''' <summary>FRM15RECS over CLE15RECS and CLD15RECS (load/unload register of the grape varieties),
''' opened from the host start on a database the test makes.</summary>
Public Class RECSTests
    ''' <summary>
    ''' Each test gets a fresh database with warehouse 1, register 1 (progressive row 130) and two
    ''' varieties whose current counters differ from a saved snapshot at row 120. The form is then
    ''' opened by name through the host and shown before the action runs. The thread culture is
    ''' it-IT for the whole run, so the form's dates and numbers use Italian formats. The Finally
    ''' puts the caller's culture back even when setup or an assertion throws.
    ''' </summary>
    Private Shared Sub Prova(ByVal azione As Action(Of FRM15RECS, CLE__APP, CLD__BASE))
        Dim ci As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Try
            Dim oCld As CLD__BASE = NuovoDb()
            ' The snapshot in tabhhvisto stores the variety code as text ('10', '11'), while
            ' tabhhvi stores it as a number; the restore test shows the two still pair up.
            For Each s As String In {
                "INSERT INTO tabmaga (codditt, tb_codmaga, tb_desmaga) VALUES ('PROVA', 1, 'Cantina')",
                "INSERT INTO tabhhrm (codditt, tb_codhhrm, tb_codmaga, tb_deshhrm, tb_progdata, tb_progreg) VALUES ('PROVA', 1, 1, 'Registro uve', '2026-12-10 00:00:00', 130)",
                "INSERT INTO tabhhvi (codditt, tb_codhhvi, tb_codmaga, tb_codrmaf, tb_deshhvi, tb_carper, tb_scarper, tb_carprog, tb_scarprog) VALUES " &
                "('PROVA', 10, 1, 1, 'Sangiovese', 100, 20, 500, 80), ('PROVA', 11, 1, 1, 'Trebbiano', 50, 10, 300, 40)",
                "INSERT INTO tabhhvisto (codditt, tb_codhhvi, tb_codmaga, tb_codrmaf, tb_datadef, tb_ultriga, tb_carper, tb_scarper, tb_carprog, tb_scarprog, tb_obsoleto) VALUES " &
                "('PROVA', '10', 1, 1, '2026-11-30 00:00:00', 120, 90, 10, 400, 60, 'N'), ('PROVA', '11', 1, 1, '2026-11-30 00:00:00', 120, 40, 5, 250, 30, 'N')"}
                oCld.Execute(s)
            Next
            Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
            ' Assert.IsType both checks and casts what the host returns; Using disposes the form
            ' after the action, whether it passes or throws.
            Using frm As FRM15RECS = Assert.IsType(Of FRM15RECS)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15RECS"))
                frm.Show()
                azione(frm, oApp, oCld)
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = ci
        End Try
    End Sub

    ''' <summary>
    ''' Fills the two codes the way a user would, warehouse first and then register, each followed
    ''' by its Validated handler. The register handler is not public, so it is found by name through
    ''' reflection; if it is renamed, GetMethod returns Nothing and Invoke throws a
    ''' NullReferenceException.
    ''' </summary>
    Private Shared Sub Scegli(ByVal frm As FRM15RECS, ByVal nMaga As Integer, ByVal nReg As Integer)
        frm.edCodmaga.Text = nMaga.ToString
        frm.edCodmaga_Validated(frm, EventArgs.Empty)
        frm.edCodrmaf.Text = nReg.ToString
        GetType(FRM15RECS).GetMethod("edCodrmaf_Validated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub RipristinoDalPuntoScelto()
        Prova(Sub(frm, oApp, oCld)
                  Scegli(frm, 1, 1)
                  Assert.Equal("Registro uve", frm.lbXx_codrmaf.Text)
                  ' Register 1's stored progressive date and row (tb_progdata, tb_progreg = 130)
                  ' are shown, the date in dd/MM/yyyy form because of the it-IT culture.
                  Assert.Equal("10/12/2026|130", frm.edDtultreg.Text & "|" & frm.edNmultreg.Text)
                  ' restore point 1 (30/11, row 120), confirmed twice
                  oApp.Risposte.Enqueue("1")
                  oApp.Risposte.Enqueue(DialogResult.Yes)
                  oApp.Risposte.Enqueue(DialogResult.Yes)
                  frm.RipristinaMovimenti()
                  ' The first message is the input prompt listing the restore points read from
                  ' tabhhvisto.
                  Assert.Contains("INPUT: 1) Data: 30/11/2026 - Riga: 120", oApp.Messaggi(0))
                  Assert.Equal("INFO: Ripristino completato.", oApp.Messaggi.Last())
                  ' Variety 10 goes from 100|20|500|80 back to the snapshot's 90|10|400|60, and
                  ' the register row goes from 130 back to 120. The cross join is harmless because
                  ' tabhhrm holds one row.
                  Assert.Equal("120|90|10|400|60", Valore(oCld, "SELECT r.tb_progreg || '|' || CAST(v.tb_carper AS INT) || '|' || CAST(v.tb_scarper AS INT) || '|' || " &
                                                          "CAST(v.tb_carprog AS INT) || '|' || CAST(v.tb_scarprog AS INT) FROM tabhhrm r, tabhhvi v WHERE v.tb_codhhvi = 10"))
              End Sub)
    End Sub

    <Fact>
    Public Sub DefinitivaSenzaRiepilogoSommaSoloLaPropriaElaborazione()
        Prova(Sub(frm, oApp, oCld)
                  ' this run (7): variety 10 in warehouse 1; an earlier run (99) and warehouse 2 hold variety 11
                  oCld.Execute("INSERT INTO tthhstmr (codditt, instid, tt_codviti, tt_carico, tt_scarico, tt_codmaga) VALUES " &
                               "('PROVA', 7, 10, 2, 1, 1), ('PROVA', 99, 11, 5, 0, 1), ('PROVA', 7, 11, 3, 0, 2)")
                  ' Only run 7's rows in the variety's own warehouse count. Variety 10 goes to 100
                  ' + 2 × 100 = 300 loaded and 20 + 1 × 100 = 120 unloaded. Variety 11 keeps
                  ' 50|10, because its rows belong to run 99 or to warehouse 2.
                  Assert.True(frm.oCleRecs.oCldRecs.AggiornaParzialiVitigni(7, "PROVA", Nothing))
                  Assert.Equal("300|120|50|10", Valore(oCld, "SELECT group_concat(CAST(tb_carper AS INT) || '|' || CAST(tb_scarper AS INT), '|') FROM (SELECT * FROM tabhhvi ORDER BY tb_codhhvi)"))
              End Sub)
    End Sub

    <Fact>
    Public Sub StampaSiFermaAllaStoredProcedure()
        Prova(Sub(frm, oApp, oCld)
                  ' nothing chosen: refused
                  frm.Stampa(0)
                  Assert.Equal("ERR: Impostare i dati prima di eseguire la stampa", oApp.Messaggi.Last())
                  ' a warehouse that does not exist goes back to the previous code
                  Scegli(frm, 9, 1)
                  ' The warehouse field falls back to 0, the value it held before the bad code.
                  Assert.Equal("0", frm.edCodmaga.Text)
                  Scegli(frm, 1, 1)
                  frm.edDatregfin.Text = "31/12/2026"
                  ' With warehouse, register and end date set, printing gets as far as the stored
                  ' procedure call, which the SQLite host cannot run; the error text names the
                  ' procedure and its company argument.
                  frm.Stampa(0)
                  ' the movements of the period come from the stored procedure spStampaMaf (SQL Server only)
                  Assert.StartsWith("ERR: ", oApp.Messaggi.Last())
                  Assert.Contains("(stored procedure): spStampaMaf 'PROVA'", oApp.Messaggi.Last())
                  ' the failed step leaves no transaction open
                  Assert.False(frm.oCleRecs.ocldBase.IsInTrans)
              End Sub)
    End Sub
End Class
