Imports System.IO
Imports SytaVan
Imports Xunit

''' <summary>Rules of the host stand-in the jobs rest on: loading by name, message answers, converters, report records.</summary>
Public Class HostStandInTests
    <Fact>
    Public Sub LoadingByNameCreatesTheCustomisationOrReportsTheMissingClass()
        Dim o As Object = Nothing, strErr As String = ""
        Assert.True(NTSIstanziaDll("", "", "BN15HHRA", "BE15HHRA", o, strErr, False, "", ""))
        Assert.IsType(Of CLE15HHRA)(o)
        Assert.Equal("FROMGCAUM", HostLoader.TrovaTipoPersonalizzato("FRMMGCAUM").Name)
        Assert.Equal("CLD15HHRV", HostLoader.TrovaTipoPersonalizzato(HostLoader.NomeClasse("BD15HHRV")).Name)
        o = Nothing
        Assert.False(NTSIstanziaDll("", "", "BNNONCE", "BENONCE", o, strErr))
        Assert.Null(o)
        Assert.Contains("CLENONCE", strErr)
    End Sub

    <Fact>
    Public Sub BoxesTakeQueuedAnswersThenTheirDefaults()
        Dim oApp As New CLE__APP
        oApp.Risposte.Enqueue(DialogResult.No)
        oApp.Risposte.Enqueue("12")
        Assert.Equal(DialogResult.No, oApp.MsgBoxInfoYesNo_DefYes("a?"))
        Assert.Equal("12", oApp.InputBoxNew("b?", "0", "N", False))
        Assert.Equal(DialogResult.Yes, oApp.MsgBoxInfoYesNo_DefYes("c?"))
        Assert.Equal(DialogResult.No, oApp.MsgBoxInfoYesNo_DefNo("d?"))
        Assert.Equal("0", oApp.InputBoxNew("e?", "0", "N", False))
        GestErr(New NTSException("rotto"), CObj(Me), "SELECT 1")
        Assert.Equal({"ASK: a?", "INPUT: b?", "ASK: c?", "ASK: d?", "INPUT: e?"}, oApp.Messaggi.GetRange(0, 5).ToArray())
        Assert.StartsWith("ERR: rotto", oApp.Messaggi(5))
        Assert.Equal("Codice 7 errato", oApp.Tr(Me, 1, "Codice |7| errato"))
    End Sub

    <Fact>
    Public Sub ConvertersTakeEmptyAndItalianValues()
        Assert.Equal(0, NTSCInt(DBNull.Value))
        Assert.Equal(12, NTSCInt("12.9"))
        Assert.Equal(0D, NTSCDec("abc"))
        Assert.Equal("", NTSCStr(Nothing))
        Assert.Equal(New Date(1900, 1, 1), NTSCDate(""))
        Assert.Equal(New Date(2024, 3, 2), NTSCDate("02/03/2024"))
        Assert.Equal("'L''Aquila'", ConvStrRpt("L'Aquila"))
        Dim dt As New DataTable
        dt.Columns.Add("c", GetType(String)).MaxLength = 2
        Dim strErr As String = ""
        Dim e As New DataColumnChangeEventArgs(dt.NewRow(), dt.Columns(0), "ABC")
        Assert.False(CheckCellaShort(e, strErr))
        Assert.Contains("2", strErr)
    End Sub

    <Fact>
    Public Sub ReportRequestIsRecordedInTheReportFolder()
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "sytavan-rpt-" & Guid.NewGuid().ToString("N"))
        Dim oMenu As New CLE__MENU(New CLE__APP(strDir))
        Dim a As Object = oMenu.ReportPEInit("PROVA", Me, "BS15HHRA", "Reports1", " ", 0, 0, "BSVICERA.RPT", False, "Centri", False)
        Dim nJob As Integer = CInt(CType(a, Array).GetValue(0, 1))
        Assert.Equal(1, oMenu.PESetFormula(nJob, "ANNO", "2024"))
        Assert.Equal(1, oMenu.PESetSelectionFormula(nJob, "{tabhhra.codditt} = 'PROVA'"))
        Assert.Equal(1, oMenu.ReportPEVai(nJob))
        Assert.Equal(0, oMenu.ReportPEVai(nJob))
        Dim strLog As String = File.ReadAllText(oMenu.ReportLogFile)
        Assert.Contains("BSVICERA.RPT", strLog)
        Assert.Contains("destinazione video", strLog)
        Assert.Contains("formula ANNO = 2024", strLog)
        Assert.Contains("selezione {tabhhra.codditt} = 'PROVA'", strLog)
    End Sub
End Class
