Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Threading.Tasks
Imports SytaVan
Imports Xunit

''' <summary>EDI with the retail chains (FRMVEHHED, CLEVEHHED, CLDVEHHED): invoices written as
''' EDIFACT INVOIC or as flat EURITMO records.</summary>
Public Class VEHHEDTests
    ''' <summary>
    ''' A folder unique to this instance. xUnit creates one instance per test, so exports from
    ''' different tests never share a folder.
    ''' </summary>
    Private ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), "sytavan-edi-" & Guid.NewGuid().ToString("N"))

    ''' <summary>Two invoices to ESSELUNGA (VAT 04916380159) in December 2026, the export folder and file name.</summary>
    Private Function Dati(ByVal strTipoFile As String) As CLD__BASE
        ' Invoice 15 is 12 x 5 = 60 plus 10 x 4 = 40, so 100 net and 122 with 22% VAT. Invoice 16
        ' is 10 x 5 = 50, so 61. Each has a single instalment equal to its total, with payment
        ' code 1.
        Dim oCld As CLD__BASE = NuovoDb()
        For Each s As String In {
            "INSERT INTO tabanaz (codditt, tb_codanaz, tb_azpiva, tb_escomp, tb_uffiva, tb_reanum, tb_reacapsoc) VALUES ('PROVA', 1, '01234560789', 2026, 'MI', '123456', 100000)",
            "INSERT INTO anagra (codditt, an_conto, an_descr1, an_pariva, an_indir, an_citta, an_cap, an_prov) VALUES ('PROVA', 1001, 'ESSELUNGA SPA', '04916380159', 'Via Esselunga 1', 'Milano', '20100', 'MI')",
            "INSERT INTO tabciva (codditt, tb_codciva, tb_aliq) VALUES ('PROVA', 22, 22)",
            "INSERT INTO tabpaga (codditt, tb_codpaga, tb_despaga) VALUES ('PROVA', 1, 'RIMESSA DIRETTA')",
            "INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_conto, tm_datdoc, tm_totdoc, tm_datsca_1, tm_impsca_1, tm_codpaga, tm_numfat, tm_alffat, tm_annfat, tm_tiporkfat) VALUES ('PROVA', 'D', 2026, ' ', 15, 1001, '2026-12-05 00:00:00', 122, '2027-01-31 00:00:00', 122, 1, 15, ' ', 2026, 'D')",
            "INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_conto, tm_datdoc, tm_totdoc, tm_datsca_1, tm_impsca_1, tm_codpaga, tm_numfat, tm_alffat, tm_annfat, tm_tiporkfat) VALUES ('PROVA', 'D', 2026, ' ', 16, 1001, '2026-12-10 00:00:00', 61, '2027-01-31 00:00:00', 61, 1, 16, ' ', 2026, 'D')",
            "INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_descr, mm_ump, mm_quant, mm_prezzo, mm_valore, mm_codiva, mm_flkit) VALUES ('PROVA', 'D', 2026, ' ', 15, 1, 'BARB75', 'Barbera 0,75', 'NR', 12, 5, 60, 22, ' ')",
            "INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_descr, mm_ump, mm_quant, mm_prezzo, mm_valore, mm_codiva, mm_flkit) VALUES ('PROVA', 'D', 2026, ' ', 15, 2, 'DOLC75', 'Dolcetto 0,75', 'NR', 10, 4, 40, 22, ' ')",
            "INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_descr, mm_ump, mm_quant, mm_prezzo, mm_valore, mm_codiva, mm_flkit) VALUES ('PROVA', 'D', 2026, ' ', 16, 1, 'BARB75', 'Barbera 0,75', 'NR', 10, 5, 50, 22, ' ')"}
            oCld.Execute(s)
        Next
        ' Sets the export folder, a file name with the #DINI placeholder, and ESSELUNGA's file
        ' type: "1" for EDIFACT, "0" for flat, as the tests use them.
        oCld.SaveSettingBus("BSVEHHED", "Opzioni", ".", "PercorsoFatture", strDir, " ", False, True, False)
        ' #DINI becomes the period start as yyyyMMdd, which gives FATT_20261201.txt.
        oCld.SaveSettingBus("BSVEHHED", "Opzioni", ".", "FileFatture_ESSELUNGA", "FATT_#DINI.txt", " ", False, True, False)
        oCld.SaveSettingBus("BSVEHHED", "Opzioni", ".", "TIPOFILE_ESSELUNGA", strTipoFile, " ", False, True, False)
        Return oCld
    End Function

    ''' <summary>Opens FRMVEHHED from the host start on December 2026 (Italian dates) and runs Elabora.</summary>
    Private Function Esporta(ByVal nCliente As Integer) As String
        ' The period is typed as dd/MM/yyyy, so the Italian culture is set. It is restored in
        ' Finally even when an assertion throws.
        Dim oCult As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Try
            Using frm As FRMVEHHED = CType(HostStart.ApriForm(New CLE__MENU(New CLE__APP With {.Ditta = "PROVA"}), "FRMVEHHED"), FRMVEHHED)
                frm.Show()
                ' Index 0 is ESSELUNGA and index 2 is CONAD in the customer list.
                frm.cbCliente.SelectedIndex = nCliente
                frm.edDatini.Text = "01/12/2026"
                frm.edDatfin.Text = "31/12/2026"
                ' Runs the export handler directly. edTrasmessi then shows how many invoices were
                ' sent.
                frm.tlbElabora_ItemClick(Nothing, Nothing)
                Return frm.edTrasmessi.Text
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = oCult
        End Try
    End Function

    <Fact>
    Public Sub FattureEdifactFromTheForm()
        Dim oCld As CLD__BASE = Dati("1")
        ' Both invoices fall in the period for ESSELUNGA.
        Assert.Equal("2", Esporta(0))
        Dim righe As String() = File.ReadAllLines(Path.Combine(strDir, "FATT_20261201.txt"))
        ' The UNA service string advice comes first and the UNB interchange header next.
        Assert.Equal("UNA:+.? '", righe(0))
        Assert.StartsWith("UNB+UNOB:1+", righe(1))
        ' One UNH message per invoice, each reference starting with FTE2026.
        Assert.Equal(2, righe.Count(Function(r) r.StartsWith("UNH+FTE2026")))
        ' Invoice 16 appears as document type 380, with its date written as YYMMDD.
        Assert.Contains("BGM+380:FATTURA+16+261210'", righe)
        ' The payment terms carry instalment 1's due date as YYMMDD and the description from
        ' tabpaga.
        Assert.Contains("PAT+03++270131:1+++++RIMESSA DIRETTA'", righe)
        ' Invoice 15's total is 122.00, with zero in the other amount fields.
        Assert.Contains("TMA+122.00+0.00+0.00+0.00++122.00'", righe)
        ' the interchange number is kept for the next run
        Assert.Equal("1", oCld.GetSettingBus("BSVEHHED", "RECENT", ".", "ProgressivoEDI_ESSELUNGA", " ", " ", "0"))
    End Sub

    <Fact>
    Public Sub FattureFlatAndAChainWithoutInvoices()
        Dati("0")
        Assert.Equal("0", Esporta(2))      ' CONAD: no invoice, no file
        ' Passes when the folder is either absent or empty.
        Assert.False(Directory.Exists(strDir) AndAlso Directory.GetFiles(strDir).Length > 0)
        ' The same data for ESSELUNGA writes both invoices as flat records.
        Assert.Equal("2", Esporta(0))
        Dim righe As String() = File.ReadAllLines(Path.Combine(strDir, "FATT_20261201.txt"))
        ' Each flat header starts with BGM followed by the company VAT number from tabanaz.
        Assert.Equal(2, righe.Count(Function(r) r.StartsWith("BGM01234560789")))
        ' Document number 16 is padded with 33 spaces to fill its field, then followed by the date
        ' as yyyyMMdd.
        Assert.Contains(righe, Function(r) r.StartsWith("BGM01234560789") AndAlso r.Contains("INVOIC16" & Space(33) & "20261210"))
        ' One DET record per invoice line: two from invoice 15 and one from invoice 16.
        Assert.Equal(3, righe.Count(Function(r) r.StartsWith("DET")))
        ' The 122 total is zero-padded and written with no decimal separator.
        Assert.Contains(righe, Function(r) r.StartsWith("TMA+000000000122000"))
    End Sub

    <Fact>
    Public Sub FattureEdifactWithADeliveryNoteInvoiced()
        Dim oCld As CLD__BASE = Dati("1")
        ' Delivery note B 40 is invoiced into invoice 16 through tm_numfat, tm_annfat and
        ' tm_tiporkfat, which adds one more line to that invoice.
        oCld.Execute("INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_conto, tm_datdoc, tm_numfat, tm_alffat, tm_annfat, tm_tiporkfat) VALUES ('PROVA', 'B', 2026, ' ', 40, 1001, '2026-12-09 00:00:00', 16, ' ', 2026, 'D')")
        oCld.Execute("INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_descr, mm_ump, mm_quant, mm_prezzo, mm_valore, mm_codiva, mm_flkit) VALUES ('PROVA', 'B', 2026, ' ', 40, 1, 'DOLC75', 'Dolcetto 0,75', 'NR', 6, 4, 24, 22, ' ')")
        Assert.Equal("2", Esporta(0))
        Dim righe As String() = File.ReadAllLines(Path.Combine(strDir, "FATT_20261201.txt"))
        ' The export must produce no blank line when a delivery note's lines belong to an invoice.
        Assert.DoesNotContain("", righe)
    End Sub

    <Fact>
    Public Sub OrdersFileWithAnUnknownRecordIsReadToTheEnd()
        Dim strFile As String = Path.GetTempFileName()
        ' An order file whose second record type is not one the reader knows.
        File.WriteAllLines(strFile, {"UNH1", "XYZ2"})
        Dim oHhed As New CLEVEHHED()
        ' Runs on a task so that a read that never ends fails after 10 seconds instead of hanging
        ' the run. Only completion is checked.
        Assert.True(Task.Run(Function() oHhed.LetturaFileEDI(strFile)).Wait(10000))
    End Sub

    <Fact>
    Public Sub SegmentsOfAnInvoiceLine()
        Dim oCld As CLD__BASE = Dati("1")
        Dim o As Object = Nothing, strErr As String = ""
        ' Creates the data layer alone, with no server or net directory, so its segment builders
        ' can be called directly.
        Assert.True(NTSIstanziaDll("", "", "BNVEHHED", "BDVEHHED", o, strErr), strErr)
        Dim oHhed As CLDVEHHED = CType(o, CLDVEHHED)
        oHhed.Init(New CLE__APP With {.Ditta = "PROVA"})
        Dim rw As DataRow = oCld.OpenRecordset("SELECT * FROM movmag WHERE mm_numdoc = 15 AND mm_riga = 1").Rows(0)
        Dim oCult As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Try
            Assert.Equal("TRI+VAT:IVA+S+22'", oHhed.CreaTRI(rw))
            ' The quantity carries the qualifier passed in, three decimals, and unit NR written as
            ' PCE.
            Assert.Equal("QTY+12:12.000:PCE'", oHhed.CreaQTY1(rw, "12"))
            Assert.Equal("MEA+PD+AAB+PCE:12.000'", oHhed.CreaMEA(rw))
            ' flat records: discounts 10%, 5%, 2% on price 5 x 12, and 10%, 2%; a line without quantity
            Assert.Contains("+0000000000010300020000", oHhed.CreaALDfatture(rw, 10, 5, 2))
            ' The same line again, with the middle discount set to 0.
            Assert.Contains("+0000000000010800020000", oHhed.CreaALDfatture(rw, 10, 0, 2))
            ' A zero quantity must still yield a DET record headed by line number 2 in six digits.
            rw("mm_quant") = 0
            Assert.StartsWith("DET000002", oHhed.CreaDET(2, rw))
        Finally
            Thread.CurrentThread.CurrentCulture = oCult
        End Try
    End Sub

    <Fact>
    Public Sub OrdersFileWithTwoOrdersMakesTwoOrders()
        Dim oCld As CLD__BASE = Dati("1")
        ' The order counter for type R, blank series, year 2026 stands at 41, so the two orders
        ' become 42 and 43.
        oCld.Execute("INSERT INTO tabnuma (codditt, tb_numtipo, tb_numserie, tb_numcodl, tb_numval) VALUES ('PROVA', 'R', ' ', 2026, 41)")
        ' Barcode 8001 resolves to BARB75, whose unit and VAT code come from artico.
        oCld.Execute("INSERT INTO barcode (codditt, bc_code, bc_codart) VALUES ('PROVA', '8001', 'BARB75')")
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_unmis, ar_codiva) VALUES ('PROVA', 'BARB75', 'NR', 22)")
        ' Builds a fixed-width record by padding each value to its field width. Values missing
        ' from the list become blank fields.
        Dim r = Function(w As Integer(), v As String()) String.Concat(w.Select(Function(n, i) If(i < v.Length, v(i), "").PadRight(n)))
        Dim strFile As String = Path.GetTempFileName(), righe As New List(Of String)
        For Each strOrd As String In {"ORD1", "ORD2"}
            ' BGM carries the order reference in its ninth field and the order date in the tenth.
            righe.Add(r({3, 35, 4, 14, 35, 4, 14, 6, 35, 8, 4, 3, 3, 3}, {"BGM", "", "", "", "", "", "", "", strOrd, "20261201"}))
            ' NAI carries the buyer's VAT number, which matches ESSELUNGA in anagra.
            righe.Add(r({3, 17, 3, 70, 70, 35, 9, 9, 3}, {"NAI", "04916380159", "VA"}))
            righe.Add(r({3, 17, 3, 70, 70, 35, 9, 9, 3}, {"NAD", "1", "92"}))
            righe.Add(r({3, 8, 4, 3, 8, 4, 3}, {"DTM", "20261210"}))
            righe.Add(r({3, 6, 35, 3, 35, 35, 35, 35, 3, 15, 3, 15, 3, 3, 15, 3, 15, 3, 15, 3, 3}, {"LIN", "1", "", "", "8001", "", "", "Barbera", "", "12000", "", "", "", "", "6000"}))
        Next
        File.WriteAllLines(strFile, righe)
        Using frm As FRMVEHHED = CType(HostStart.ApriForm(New CLE__MENU(New CLE__APP With {.Ditta = "PROVA"}), "FRMVEHHED"), FRMVEHHED)
            Dim strMsg As String = ""
            ' The file is read first. GeneraOrdine then creates orders from what was read, and
            ' strMsg reports the last order number.
            Assert.True(frm.oCleHhed.LetturaFileEDI(strFile))
            Assert.True(frm.oCleHhed.GeneraOrdine(Today, " ", 2026, strMsg))
            Assert.Equal("INSERITO IMPEGNO CLIENTE N. 43", strMsg)
        End Using
        ' one order for each BGM, with its own reference and line
        Dim dt As DataTable = oCld.OpenRecordset("SELECT td_numord, td_riferim, (SELECT COUNT(*) FROM movord WHERE mo_numord = td_numord) AS n FROM testord ORDER BY td_numord")
        ' Each BGM produced its own order, carrying its reference and one line.
        Assert.Equal({"42 ORD1 1", "43 ORD2 1"}, dt.Rows.Cast(Of DataRow).Select(Function(x) x(0) & " " & Trim(x(1)) & " " & x(2)))
    End Sub
End Class
