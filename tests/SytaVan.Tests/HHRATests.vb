Imports System.IO
Imports SytaVan
Imports Xunit

''' <summary>Collection centres (FRM15HHRA / CLE15HHRA, table TABHHRA), opened as the host start opens it.</summary>
Public Class HHRATests
    ''' <summary>
    ''' Database handle from the latest Apri call. Righe reads through it, so each test calls Apri
    ''' before Righe.
    ''' </summary>
    Private oCld As CLD__BASE
    ''' <summary>
    ''' Shared with the form through CLE__MENU. Tests queue dialog answers in Risposte and read the
    ''' shown messages in Messaggi.
    ''' </summary>
    Private oApp As CLE__APP

    ''' <summary>
    ''' Each call starts from a fresh database holding codes 1 and 2 for PROVA and code 3 for
    ''' another company. The counts and deletes below can then prove that the form keeps to
    ''' oApp.Ditta.
    ''' </summary>
    Private Function Apri() As FRM15HHRA
        oCld = NuovoDb()
        oCld.Execute("INSERT INTO tabhhra (codditt, tb_codhhra, tb_deshhra, tb_local) VALUES ('PROVA', 1, 'Cantina sud', 'Vasto'); INSERT INTO tabhhra (codditt, tb_codhhra, tb_deshhra, tb_local) VALUES ('PROVA', 2, 'Cantina nord', 'Lanciano')")
        oCld.Execute("INSERT INTO tabhhra (codditt, tb_codhhra, tb_deshhra) VALUES ('ALTRA', 3, 'Altra ditta')")
        oApp = New CLE__APP With {.Ditta = "PROVA"}
        ' Loads the host's assembly before ApriForm looks the form up by its name.
        HostLoader.CaricaAssembly()
        ' Assert.IsType checks the type that ApriForm returned and also gives the form back typed.
        Dim frm As FRM15HHRA = Assert.IsType(Of FRM15HHRA)(HostStart.ApriForm(New CLE__MENU(oApp), "FRM15HHRA"))
        frm.Show()
        ' Pumps pending messages so the form's load-time work, such as filling the grid, is done
        ' before the test reads it.
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Reads the database, not the grid, so a test sees only what a save actually wrote. Ordering
    ''' by code keeps the indexes fixed: code 1 at 0, code 2 at 1 and a new code 7 at 2.
    ''' </summary>
    Private Function Righe() As DataTable
        Return oCld.OpenRecordset("SELECT tb_codhhra, tb_deshhra, tb_local FROM tabhhra WHERE codditt = 'PROVA' ORDER BY tb_codhhra")
    End Function

    <Fact>
    Public Sub ListOpensWithTheCompanysCentres()
        Dim frm As FRM15HHRA = Apri()
        ' Two rows, not three, because the ALTRA row is left out.
        Assert.Equal(2, frm.grvTabe.RowCount)
        Assert.Equal("Cantina sud", frm.grvTabe.GetRowCellValue(0, "tb_deshhra"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub NewCentreIsAddedAndSaved()
        Dim frm As FRM15HHRA = Apri()
        frm.tlbNuovo.PerformClick()
        ' Code 7 sorts after 1 and 2, which is why Righe finds it at index 2.
        frm.grvTabe.SetFocusedRowCellValue("tb_codhhra", 7)
        frm.grvTabe.SetFocusedRowCellValue("tb_deshhra", "Cantina est")
        frm.tlbSalva.PerformClick()
        Assert.Equal(3, Righe().Rows.Count)
        Assert.Equal("Cantina est", Righe().Rows(2)!tb_deshhra)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub CentreIsChangedSavedAndDeleted()
        Dim frm As FRM15HHRA = Apri()
        ' Handle 1 is the code 2 row, the second row by code, as in Righe.
        frm.grvTabe.FocusedRowHandle = 1
        frm.grvTabe.SetFocusedRowCellValue("tb_local", "Ortona")
        frm.tlbSalva.PerformClick()
        Assert.Equal("Ortona", Righe().Rows(1)!tb_local)

        ' The queued Yes answers the delete confirmation without showing a dialog.
        oApp.Risposte.Enqueue(DialogResult.Yes)
        frm.tlbCancella.PerformClick()
        Assert.Equal(1, Righe().Rows.Count)
        ' The other company's centre survives PROVA's delete.
        Assert.Equal(1, oCld.OpenRecordset("SELECT * FROM tabhhra WHERE codditt = 'ALTRA'").Rows.Count)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub UnsavedEditIsRestored()
        Dim frm As FRM15HHRA = Apri()
        frm.grvTabe.FocusedRowHandle = 0
        frm.grvTabe.SetFocusedRowCellValue("tb_deshhra", "Cambiata")
        ' Yes answers the question asked before restoring. The grid goes back to the stored value
        ' and nothing is written.
        oApp.Risposte.Enqueue(DialogResult.Yes)
        frm.tlbRipristina.PerformClick()
        Assert.Equal("Cantina sud", frm.grvTabe.GetRowCellValue(0, "tb_deshhra"))
        Assert.Equal("Cantina sud", Righe().Rows(0)!tb_deshhra)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub CodeZeroAndDuplicateCodeAreRefused()
        Dim frm As FRM15HHRA = Apri()
        frm.tlbNuovo.PerformClick()
        ' Code 2 belongs to an existing centre, so the refusal comes as soon as the cell is set.
        frm.grvTabe.SetFocusedRowCellValue("tb_codhhra", 2)
        Assert.Contains(oApp.Messaggi, Function(m) m.Contains("già stato utilizzato"))
        frm.grvTabe.SetFocusedRowCellValue("tb_deshhra", "Senza codice")
        frm.tlbSalva.PerformClick()
        ' The save then fails the 1–9999 range check, so the refused duplicate did not stay in the
        ' row.
        Assert.Contains(oApp.Messaggi, Function(m) m.Contains("compreso tra 1 e 9999"))
        ' Neither attempt reached the database.
        Assert.Equal(2, Righe().Rows.Count)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub PrintAndPrintToScreenRecordTheReportRequest()
        Dim frm As FRM15HHRA = Apri()
        ' Deletes the report log first so the read below sees only this test's two requests.
        If File.Exists(New CLE__MENU(oApp).ReportLogFile) Then File.Delete(New CLE__MENU(oApp).ReportLogFile)
        frm.tlbStampa.PerformClick()
        frm.tlbStampaVideo.PerformClick()
        Dim strLog As String = File.ReadAllText(New CLE__MENU(oApp).ReportLogFile)
        Assert.Contains("BSVICERA.RPT", strLog)
        Assert.Contains("destinazione stampante", strLog)
        Assert.Contains("destinazione video", strLog)
        ' The selection formula keeps the report to the company.
        Assert.Contains("{tabhhra.codditt} = 'PROVA'", strLog)
        frm.Dispose()
    End Sub
End Class
