Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports SytaVan
Imports Xunit

''' <summary>CLE15RDAA + FRM15RDAA + CLD15RDAA: ten-day summary of the DAA documents (TTHHSTDAA).</summary>
Public Class RDAATests
    ''' <summary>
    ''' Shared seed: one settings row (DAA number 100, progressive 0, last final date 1/3/2026) and
    ''' five March documents. Four of the documents carry a DAA code, one of those is type A, and
    ''' the one on 29/3 has an empty code.
    ''' </summary>
    Private Shared ReadOnly strDati As String() = {
        "INSERT INTO tabanaz (codditt, tb_azrags1) VALUES ('PROVA', 'Cantina Prova')",
        "INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_numdaa, tb_progdaa, tb_datadaa) VALUES ('PROVA', 1, '100', 0, '2026-03-01 00:00:00')",
        "INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_datdoc, tm_hhdaa) VALUES " &
        "('PROVA', 'B', 2026, 'A', 1, '2026-03-02 00:00:00', '005'), ('PROVA', 'B', 2026, 'A', 2, '2026-03-05 00:00:00', '006'), " &
        "('PROVA', 'B', 2026, 'A', 3, '2026-03-15 00:00:00', '007'), ('PROVA', 'A', 2026, 'A', 4, '2026-03-28 00:00:00', '008'), " &
        "('PROVA', 'B', 2026, 'A', 5, '2026-03-29 00:00:00', '')"}

    <Fact>
    Public Sub ProvaThenDefinitiva()
        Dim o As CLE15RDAA = Entita(Of CLE15RDAA)("BE15RDAA", "TABSCON", strDati)
        ' A second settings row of the same company, checked at the end to show that the final run
        ' leaves it unchanged.
        o.ocldBase.Execute("INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_numdaa, tb_progdaa) VALUES ('PROVA', 2, '50', 0)")
        ' The work rows are written under instid 4 and read back with the same value.
        o.lIITT = 4
        o.LeggiProgressiviCauzione()
        Assert.Equal(100, o.lNumdaa)
        ' windows 1-11/3 (2 DAA), 11-21/3 (1), 21-31/3 (1): first number from 005, remaining from 100
        Assert.True(o.CreazioneMovimenti(#3/1/2026#, #4/5/2026#, False))
        Dim dt As DataTable = o.ocldBase.OpenRecordset("SELECT tt_prog, tt_qta, tt_da, tt_rimasti FROM tthhstdaa WHERE instid = 4 ORDER BY tt_prog")
        ' Each row reads prog, count, first number and numbers left: 100 - 2 = 98, then 97 and 96.
        ' The type A document of 28/3 is counted, and the one with an empty code is not.
        Assert.Equal({"1 2 5 98", "2 1 7 97", "3 1 8 96"},
                     dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) CLN__STD.NTSCInt(v)))).ToArray())
        ' The trial run leaves tb_numdaa at 100.
        Assert.Equal("100", Valore(o, "SELECT tb_numdaa FROM tabhhdibe"))
        ' final: counters saved with the end of the last window
        Assert.True(o.CreazioneMovimenti(#3/1/2026#, #4/5/2026#, True))
        ' Dates are formatted explicitly so the comparison does not depend on the thread's
        ' culture; 96 is the last remaining count and 3 is the number of windows.
        Assert.Equal({"96", "3", "2026-04-10 00:00:00"},
                     o.ocldBase.OpenRecordset("SELECT tb_numdaa, tb_progdaa, tb_datadaa FROM tabhhdibe").Rows(0).ItemArray.Select(Function(v) CLN__STD.NTSCStr(If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), v))).ToArray())
        Assert.Equal(#4/10/2026#, o.LeggiDataDef())
        ' the company's other settings row is left as it was
        Assert.Equal("50", Valore(o, "SELECT tb_numdaa FROM tabhhdibe WHERE tb_coddibe = 2"))
    End Sub

    <Fact>
    Public Sub ShortPeriodAndMissingSettings()
        Dim o As CLE15RDAA = Entita(Of CLE15RDAA)("BE15RDAA", "TABSCON", strDati)
        ' ten days or less: no window is read, nothing is saved, nothing to print
        o.LeggiProgressiviCauzione()
        ' 1/3 to 11/3 is exactly ten days, so no window is formed and the run returns False.
        Assert.False(o.CreazioneMovimenti(#3/1/2026#, #3/11/2026#, True))
        Assert.Equal(0L, Valore(o, "SELECT COUNT(*) FROM tthhstdaa"))
        Assert.Equal(0L, Valore(o, "SELECT tb_progdaa FROM tabhhdibe"))
        Dim strDes As String = "", strErr As String = ""
        Assert.False(o.edCentro_Validated(3, strDes, strErr))
        Assert.Equal("Codice centro raccolta non corretto", strErr)
        ' An empty article code is accepted, while centre 3 is refused because this seed has no
        ' tabhhra row.
        Assert.True(o.edCodart_Validated("", strDes, strErr))
        ' no settings row
        o.ocldBase.Execute("DELETE FROM tabhhdibe")
        o.LeggiProgressiviCauzione()
        Assert.Equal(0, o.lNumdaa)
        ' With no settings row, LeggiDataDef returns 1/1/1900.
        Assert.Equal(#1/1/1900#, o.LeggiDataDef())
    End Sub

    <Fact>
    Public Sub FormDefinitiva()
        Dim ci As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' it-IT makes the dd/MM/yyyy texts below read as intended; the previous culture is
        ' restored in Finally so other tests are not affected.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Try
            Dim oCld As CLD__BASE = NuovoDb()
            For Each s As String In strDati
                oCld.Execute(s)
            Next
            Dim oMenu As New CLE__MENU(New CLE__APP With {.Ditta = "PROVA"})
            ' Records the log length before the form opens, so the Substring below reads only the
            ' entries added by this test.
            Dim nLog As Long = If(File.Exists(oMenu.ReportLogFile), New FileInfo(oMenu.ReportLogFile).Length, 0)
            Using frm As FRM15RDAA = CType(HostStart.ApriForm(oMenu, "FRM15RDAA"), FRM15RDAA)
                frm.Show()
                ' final mode takes the start from the last final run and locks it
                Ctl(frm, "cbTipoStampa").SelectedIndex = 1
                ' 01/03/2026 is the tb_datadaa of the seed.
                Assert.Equal("01/03/2026", Ctl(frm, "edDataInizio").Text)
                Assert.False(Ctl(frm, "edDataInizio").Enabled)
                Ctl(frm, "edDataFine").Text = "05/04/2026"
                frm.Stampa(0)
                ' a trial run over days with no DAA writes nothing and asks for no report
                Ctl(frm, "cbTipoStampa").SelectedIndex = 0
                Ctl(frm, "edDataInizio").Text = "10/04/2026"
                Ctl(frm, "edDataFine").Text = "30/04/2026"
                frm.Stampa(0)
            End Using
            Assert.Equal("96", Valore(oCld, "SELECT tb_numdaa FROM tabhhdibe"))
            ' the report is recorded (not rendered); its work rows are released after it
            Dim strLog As String = File.ReadAllText(oMenu.ReportLogFile).Substring(CInt(nLog))
            ' There is exactly one BS15RDAA entry, because the trial run over empty days added
            ' none.
            Assert.Equal(1, Text.RegularExpressions.Regex.Matches(strLog, "report BS15RDAA\.RPT").Count)
            Assert.Contains("formula PROVADEF = 'S'", strLog)
            Assert.Equal(0L, Valore(oCld, "SELECT COUNT(*) FROM tthhstdaa"))
        Finally
            Thread.CurrentThread.CurrentCulture = ci
        End Try
    End Sub

    <Fact>
    Public Sub FormDittaPassataDiversaDaQuellaDellApplicazione()
        Dim oCld As CLD__BASE = NuovoDb()
        For Each s As String In strDati
            oCld.Execute(s)
        Next
        ' The application's company is ALTRA while Init receives PROVA; the asserted selection and
        ' DESAZ formula show that the report follows the company passed to Init.
        Dim oMenu As New CLE__MENU(New CLE__APP With {.Ditta = "ALTRA"})
        Dim nLog As Long = If(File.Exists(oMenu.ReportLogFile), New FileInfo(oMenu.ReportLogFile).Length, 0)
        Using frm As New FRM15RDAA
            Assert.True(frm.Init(oMenu, Nothing, "PROVA"))
            frm.Show()
            Ctl(frm, "edDataInizio").Text = "01/03/2026"
            Ctl(frm, "edDataFine").Text = "05/04/2026"
            frm.Stampa(0)
        End Using
        Dim strLog As String = File.ReadAllText(oMenu.ReportLogFile).Substring(CInt(nLog))
        ' The selection carries instid 1 for this form instance.
        Assert.Contains("selezione {TTHHSTDAA.codditt} = 'PROVA' AND {TTHHSTDAA.instid} = 1", strLog)
        Assert.Contains("formula DESAZ = 'PROVA'", strLog)
    End Sub
End Class
