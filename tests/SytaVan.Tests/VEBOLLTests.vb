Imports SytaVan
Imports Xunit

''' <summary>The sales document customisation CLFVEBOLL over its data customisation CLHVEBOLL
''' (written for it), created by the host in place of CLEVEBOLL/CLDVEBOLL.</summary>
Public Class VEBOLLTests
    ''' <summary>
    ''' Builds the document entity as the host does: asking for BEVEBOLL must yield CLFVEBOLL over
    ''' CLHVEBOLL. Init, InitExt and ApriDoc run in that order before any NuovoDocumento. ApriDoc
    ''' opens type B documents of 2026 with a blank series. Each RemoteEvent is recorded as its
    ''' TipoEvento followed by its Message.
    ''' </summary>
    Private Shared Function Documento(ByVal oApp As CLE__APP, ByVal lMsg As List(Of String)) As CLFVEBOLL
        Dim obj As Object = Nothing, strErr As String = ""
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNVEBOLL", "BEVEBOLL", obj, strErr), strErr)
        Dim oCle As CLFVEBOLL = Assert.IsType(Of CLFVEBOLL)(obj)
        AddHandler oCle.RemoteEvent, Sub(sender As Object, ByRef e As NTSEventArgs) lMsg.Add(e.TipoEvento & e.Message)
        Assert.True(oCle.Init(oApp, Nothing, New CLELBMENU(oApp), "", False, "", ""))
        Assert.IsType(Of CLHVEBOLL)(oCle.ocldBase)
        Assert.True(oCle.InitExt())
        oCle.ApriDoc("PROVA", True, "B", 2026, " ", 0, Nothing)
        Return oCle
    End Function

    <Fact>
    Public Sub DeliveryNoteCarriesTheCustomersEmpties()
        Dim oCld As CLD__BASE = NuovoDb()
        ' The option that turns on empties handling, which the entity exposes as PDB_AttivaVuoti.
        oCld.Execute("INSERT INTO regprop (rp_codditt, rp_liv1, rp_liv2, rp_liv3, rp_nomprop, rp_valprop) VALUES ('PROVA', 'BSVEBOLL', 'Opzioni', '.', 'PDB_AttivaVuoti', '-1')")
        oCld.Execute("INSERT INTO anagra (codditt, an_conto, an_descr1, an_vuoti) VALUES ('PROVA', 1001, 'Enoteca Rossi', 'N')")
        ' ar_hhvuoto 'S' marks the crate as an empty-container article.
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhvuoto) VALUES ('PROVA', 'CASSA', 'Cassa 6 bottiglie', 'S')")
        ' balance of the customer: (10 - 4) + (3 - 1) = 8 crates
        oCld.Execute("INSERT INTO salhhvuo (codditt, sv_conto, sv_codart, sv_consegnati_sto, sv_resi_sto, sv_consegnati, sv_resi) VALUES ('PROVA', 1001, 'CASSA', 10, 4, 3, 1)")
        Dim lMsg As New List(Of String)
        Dim oCle As CLFVEBOLL = Documento(New CLE__APP With {.Ditta = "PROVA"}, lMsg)
        Assert.True(oCle.PDB_AttivaVuoti)

        ' a note of 5 crates: saving recomputes the slots from the balance and the lines
        Assert.True(oCle.NuovoDocumento("PROVA", "B", 2026, " ", 1))
        oCle.dttET.Rows(0)!et_conto = 1001
        Dim dtr As DataRow = oCle.dttEC.NewRow
        oCle.dttEC.Rows.Add(dtr)
        dtr!ec_codart = "CASSA"
        dtr!ec_quant = 5D
        ' RecordSalva(0) commits the line before SalvaDocumento. On failure, the joined messages
        ' explain why.
        Assert.True(oCle.RecordSalva(0))
        Assert.True(oCle.SalvaDocumento("N"), String.Join("|", lMsg))
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT tm_hhvuoto1, tm_hhdesvuoto1, tm_hhprecvuoto1, tm_hhconsvuoto1, tm_hhvuoto2 FROM testmagc WHERE tm_numdoc = 1")
        ' Slot 1 holds the crate, its description, the previous balance 8 and the 5 crates on this
        ' note. Slot 2 stays empty because only one empty article moved. Numbers are formatted
        ' with "0" so that 8.00 and 8 compare equal.
        Assert.Equal("CASSA|Cassa 6 bottiglie|8|5|", String.Join("|", dtt.Rows(0).ItemArray.Select(Function(o) If(TypeOf o Is Decimal OrElse TypeOf o Is Double, CDec(o).ToString("0"), CStr(o)))))
    End Sub

    <Fact>
    Public Sub DaNumbersAreUniqueAndArcGoesToTheDaa()
        Dim oCld As CLD__BASE = NuovoDb()
        ' Note 1 already holds DA-100 and DAA-7, and its DAA has a row in testhhdaa.
        oCld.Execute("INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_hhda, tm_hhdaa) VALUES ('PROVA', 'B', 2026, ' ', 1, 'DA-100', 'DAA-7')")
        oCld.Execute("INSERT INTO testhhdaa (codditt, tm_hhtipork, tm_hhanno, tm_hhserie, tm_hhnumdoc, tm_hhnumdaa) VALUES ('PROVA', 'B', 2026, ' ', 1, 'DAA-7')")
        Dim lMsg As New List(Of String)
        Dim oCle As CLFVEBOLL = Documento(New CLE__APP With {.Ditta = "PROVA"}, lMsg)
        Assert.True(oCle.NuovoDocumento("PROVA", "B", 2026, " ", 2))

        ' the DA and DAA numbers of note 1 are refused on note 2, a new one is taken
        oCle.dttET.Rows(0)!et_hhda = "DA-100"
        oCle.dttET.Rows(0)!et_hhdaa = "DAA-7"
        ' Both duplicates are cleared on assignment, with one message each. The first message
        ' names the key of the note using the number: type, year, series and number.
        Assert.Equal("", CStr(oCle.dttET.Rows(0)!et_hhda))
        Assert.Equal("", CStr(oCle.dttET.Rows(0)!et_hhdaa))
        Assert.Equal(2, lMsg.Count)
        Assert.Contains("B, 2026,  , 1", lMsg(0))
        ' A number that no other note uses is kept.
        oCle.dttET.Rows(0)!et_hhda = "DA-101"
        Assert.Equal("DA-101", oCle.dttET.Rows(0)!et_hhda)

        ' the ARC reference is written into the note's DAA; a note without DAA gives False
        Assert.True(oCle.SalvaRifARC("B", 2026, " ", 1, "26ITABC0000000000001"))
        ' testhhdaa holds only the seeded DAA-7 row, so its first row is the one updated.
        Assert.Equal("26ITABC0000000000001", oCld.OpenRecordset("SELECT tm_hhnumeroarc FROM testhhdaa").Rows(0)(0))
        ' Note 2 has no DAA row in testhhdaa, so nothing is written.
        Assert.False(oCle.SalvaRifARC("B", 2026, " ", 2, "26ITABC0000000000002"))
    End Sub

    <Fact>
    Public Sub PromotionRowsOfTheCustomerAreReadAndWritten()
        Dim oCld As CLD__BASE = NuovoDb()
        ' A row of another customer, 1002, which must neither appear nor be changed.
        oCld.Execute("INSERT INTO movhhpromo (codditt, mpr_conto, mpr_riga, mpr_descr, mpr_punti) VALUES ('PROVA', 1002, 1, 'Altro cliente', 5)")
        Dim oCle As CLFVEBOLL = Documento(New CLE__APP With {.Ditta = "PROVA"}, New List(Of String))
        Assert.True(oCle.NuovoDocumento("PROVA", "B", 2026, " ", 1))
        oCle.dttET.Rows(0)!et_conto = 1001
        Dim ds As DataSet = Nothing
        ' Reads the promotion rows of the document's customer, 1001, set just above. None exist
        ' yet.
        Assert.True(oCle.PromoApri(ds))
        Dim dtt As DataTable = ds.Tables("MOVHHPROMO")
        Assert.Equal(0, dtt.Rows.Count)
        ' New rows carry no mpr_riga. PromoSalva numbers them, which is why the reopened table
        ' shows 1 and 2.
        For Each strDes As String In New String() {"Natale", "Pasqua"}
            Dim dtr As DataRow = dtt.NewRow
            dtr!mpr_descr = strDes
            dtr!mpr_punti = 10D
            dtt.Rows.Add(dtr)
        Next
        Assert.True(oCle.PromoSalva(False))
        ' opened again: two rows, numbered; the first removed and saved leaves one
        Assert.True(oCle.PromoApri(ds))
        Assert.Equal("1 Natale|2 Pasqua", String.Join("|", ds.Tables("MOVHHPROMO").Select().Select(Function(r) r!mpr_riga.ToString & " " & r!mpr_descr.ToString)))
        ' After Natale is deleted and saved, Pasqua is renumbered to 1, and the 1002 row is still
        ' there.
        ds.Tables("MOVHHPROMO").Rows(0).Delete()
        Assert.True(oCle.PromoSalva(False))
        Assert.Equal("1 Pasqua", String.Join("|", oCld.OpenRecordset("SELECT mpr_riga, mpr_descr FROM movhhpromo WHERE mpr_conto = 1001").Select().Select(Function(r) r(0).ToString & " " & r(1).ToString)))
        Assert.Equal(1, oCld.OpenRecordset("SELECT * FROM movhhpromo WHERE mpr_conto = 1002").Rows.Count)
    End Sub

    <Fact>
    Public Sub EadCheckWantsTheExcisePlatformAndGivesADraftNumber()
        Dim oCld As CLD__BASE = NuovoDb()
        ' The excise program must sit beside the assembly. If it does not, the test stops here
        ' with the folder name.
        Dim strDir As String = IO.Path.GetDirectoryName(New Uri(GetType(CLFVEBOLL).Assembly.CodeBase).LocalPath)
        Assert.True(IO.File.Exists(IO.Path.Combine(strDir, "AcciseAuto.exe")), strDir)
        ' Points the option at the temp folder, where AcciseAuto.exe is expected to be absent.
        oCld.Execute("INSERT INTO regprop (rp_codditt, rp_liv1, rp_liv2, rp_liv3, rp_nomprop, rp_valprop) VALUES ('PROVA', 'BSVEBOLL', 'Opzioni', '.', 'PDB_CartellaProgrammaAccise', '" & IO.Path.GetTempPath() & "')")
        oCld.Execute("INSERT INTO anagra (codditt, an_conto, an_descr1, an_hhtipodestinazione, an_hhaccisa) VALUES ('PROVA', 1001, 'Enoteca Rossi', 1, 'IT00ABC00001A')")
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhstampadaa, ar_hhcpa, ar_codnomc, ar_pesolor, ar_hhlitri, ar_hhgradalc) VALUES ('PROVA', 'VINO1', 'Rosso', 'S', '22042', '22042138', 1.3, 0.75, 12.5)")
        Dim lMsg As New List(Of String)
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim oCle As CLFVEBOLL = Documento(oApp, lMsg)
        Assert.True(oCle.NuovoDocumento("PROVA", "B", 2026, " ", 1))
        ' Carrier name, address, city, postcode and plate go on the header.
        With oCle.dttET.Rows(0)
            !et_conto = 1001
            !xx_hhtrasportodenominazione = "Trasporti Bianchi"
            !xx_hhtrasportoindirizzo = "Via Roma"
            !xx_hhtrasportocitta = "Asti"
            !xx_hhtrasportocap = "14100"
            !xx_hhtrasportotarga = "AB123CD"
        End With
        oCle.dttEC.Rows.Add(oCle.dttEC.NewRow)
        oCle.dttEC.Rows(0)!ec_codart = "VINO1"
        ' the excise program is not in the folder the option names: no draft number
        Assert.False(oCle.VerificaDatiEAD())
        ' Exactly one message is expected, naming the program and the option.
        Assert.Equal({"Programma AcciseAuto.EXE non trovato (PDB_CartellaProgrammaAccise). Non è possibile generare il documento EAD."}, lMsg.ToArray())
        oCld.Execute("UPDATE regprop SET rp_valprop = '" & strDir & "' WHERE rp_nomprop = 'PDB_CartellaProgrammaAccise'")
        ' LeggiRegistro re-reads the options, so the changed folder takes effect on the same
        ' entity.
        oCle.LeggiRegistro()
        Assert.True(oCle.VerificaDatiEAD(), String.Join("|", lMsg))
        ' Once the program is found, the check fills the draft DAA number, here 1 of year 2026.
        Assert.Equal("1/2026", oCle.dttET.Rows(0)!et_hhdaa)
    End Sub
End Class
