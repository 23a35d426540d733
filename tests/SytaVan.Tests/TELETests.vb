Imports System.IO
Imports SytaVan
Imports Xunit

''' <summary>Electronic wine register (TELE): entity CLE15TELE over data class CLD15TELE,
''' created as the host does (NTSIstanziaDll, strNomeDal), on a database file made by each test.</summary>
Public Class TELETests
    ''' <summary>
    ''' Each test instance has its own temporary program folder. It serves as the application's
    ''' folder and as the place where output files and the outcome log are looked for.
    ''' </summary>
    Private ReadOnly oApp As CLE__APP
    Private ReadOnly oCld As CLD__BASE
    Private ReadOnly strDir As String

    ''' <summary>
    ''' Seeds one company with its tax codes, category 01 in litres, document type 1 with operation
    ''' code CARI, causale 1, warehouse 1, vessel 3, supplier 1001 and the header of document M 7.
    ''' The loop below adds the articles and their lines.
    ''' </summary>
    Public Sub New()
        oCld = HostDbProva.NuovoDb()
        strDir = Path.Combine(Path.GetTempPath(), "sytavan-tele-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDir)
        oApp = New CLE__APP(strDir)
        oApp.Ditta = "PROVA"
        For Each s As String In {
            "INSERT INTO tabanaz (codditt, tb_azcodf, tb_azpiva) VALUES ('PROVA', 'CNTSCL80A01H501X', '01234567890')",
            "INSERT INTO tabhhct (codditt, tb_codhhct, tb_deshhct, tb_unmis) VALUES ('PROVA', '01', 'Vino', 'L')",
            "INSERT INTO tabtpbf (codditt, tb_codtpbf, tb_destpbf, tb_hhcodope) VALUES ('PROVA', 1, 'Carico da produttore', 'CARI')",
            "INSERT INTO tabcaum (tb_codcaum, tb_descaum, tb_esist) VALUES (1, 'Carico', 1)",
            "INSERT INTO tabmaga (codditt, tb_codmaga, tb_desmaga) VALUES ('PROVA', 1, 'Cantina')",
            "INSERT INTO tabhhva (codditt, tb_codhhva, tb_deshhva, tb_tipovaso, tb_capacita) VALUES ('PROVA', 3, 'Vasca 3', 'AC', 1000)",
            "INSERT INTO anagra (codditt, an_conto, an_descr1, an_pariva, an_codfis, an_stato, an_persfg, an_indir, an_citta) VALUES ('PROVA', 1001, 'Az. Agricola Verdi', '09876543210', '09876543210', 'IT', 'G', 'Via Roma 1', 'Asti')",
            "INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_conto, tm_datdoc, tm_tipobf, tm_numpar, tm_hhcommittente, tm_codhhod, tm_note) VALUES ('PROVA', 'M', 2026, ' ', 7, 1001, '2026-12-10 00:00:00', 1, 0, 'N', ' ', '')"}
            oCld.Execute(s)
        Next
        Dim r As Integer = 0
        For Each a As String In {"VINO1|R|100|3", "VINO2|R|40|0", "BIANCO|B|60|3"}
            Dim p As String() = a.Split("|"c)
            r += 1
            oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_unmis, ar_hhcodcategoria, ar_hhcodcolore, ar_hhidtelematico, ar_hhchiavetelematico, ar_qtacon2, ar_conver)" &
                         String.Format(" VALUES ('PROVA', '{0}', 'Vino {0}', 'L', '01', '{1}', ' ', ' ', 0, 1)", p(0), p(1)))
            oCld.Execute("INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_descr, mm_ump, mm_quant, mm_lotto, mm_hhvasca, mm_hhfltelematico, mm_note, mm_hhrifrigatpbf)" &
                         String.Format(" VALUES ('PROVA', 'M', 2026, ' ', 7, {0}, '{1}', 'x', 'L', {2}, 0, {3}, 'N', '', 0)", r, p(0), p(2), p(3)))
            oCld.Execute("INSERT INTO keymag (codditt, km_tipork, km_anno, km_serie, km_numdoc, km_riga, km_causale, km_magaz, km_codart)" &
                         String.Format(" VALUES ('PROVA', 'M', 2026, ' ', 7, {0}, '1', 1, '{1}')", r, p(0)))
        Next
    End Sub

    ''' <summary>
    ''' Creates a new entity by name on each call and returns it as Object, so its members are
    ''' called late-bound by name.
    ''' </summary>
    Private Function Tele() As Object
        Dim obj As Object = Nothing, strErr As String = ""
        Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15TELE", "BE15TELE", obj, strErr), strErr)
        obj.Init(oApp, Nothing, Nothing, "", False, "", "")
        Return obj
    End Function

    Private Function Righe(ByVal strSQL As String) As DataRowCollection
        Return oCld.OpenRecordset(strSQL).Rows
    End Function

    <Fact>
    Public Sub RegistroInAnteprimaRaggruppaArticoliERiempieLaTabellaDiStampa()
        ' another company with the same document, articles and loads in the period
        For Each t As String In {"tabtpbf", "testmag", "artico", "movmag", "keymag"}
            oCld.Execute("CREATE TEMP TABLE x AS SELECT * FROM " & t & "; UPDATE x SET codditt = 'ALTRA'; INSERT INTO " & t & " SELECT * FROM x; DROP TABLE x")
        Next
        Dim oTele As Object = Tele()
        Assert.IsType(Of CLD15TELE)(oTele.oCldTele)
        Dim l As New List(Of String), strLog As String = "", strTel As String = ""
        ' With True as the second argument the run fills the print table, and afterwards no file
        ' exists at the telematic path returned in strTel.
        Assert.True(oTele.ElaboraRegistroTelematico(Path.Combine(strDir, "out"), True, 0, 0, "01/12/2026", "31/12/2026", l, strLog, strTel))
        ' VINO2 has VINO1's key: it takes VINO1's telematic id; BIANCO differs by colour
        Dim dtr As DataRowCollection = Righe("SELECT ar_codart, ar_hhidtelematico FROM artico WHERE codditt = 'PROVA' ORDER BY ar_codart")
        ' Ordered by article code, the ids read BIANCO, VINO1, VINO1.
        Assert.Equal({"BIANCO", "VINO1", "VINO1"}, dtr.Cast(Of DataRow).Select(Function(x) CStr(x(1)).Trim).ToArray())
        dtr = Righe("SELECT tb_codart, tb_carico, tb_scarico, tb_tipodocumento FROM tthhregistri ORDER BY tb_codart")
        Assert.Equal(3, dtr.Count)
        ' The first row by code is BIANCO's, with 60 loaded; the document type reads as operation
        ' code, colon, description.
        Assert.Equal(60D, CDec(dtr(0)!tb_carico))
        Assert.Equal("CARI: Carico da produttore", CStr(dtr(0)!tb_tipodocumento))
        Assert.False(File.Exists(strTel))
    End Sub

    <Fact>
    Public Sub RegistroSuFileScriveLXmlEPoiSiFermaAlBloccoNote()
        ' A quantity with three decimals checks that the XML keeps all of them, with a point as
        ' separator.
        oCld.Execute("UPDATE movmag SET mm_quant = 1.005 WHERE mm_codart = 'VINO2'")
        ' another company's article VINO1: its practice, variety, mention and country are not VINO1's here
        oCld.Execute("INSERT INTO tabhhpren VALUES ('ALTRA', 'VINO1', '77'); INSERT INTO tabhhvari VALUES ('ALTRA', 'VINO1', 'ZZ9', 40); " &
                     "INSERT INTO tabhhmetr VALUES ('ALTRA', 'VINO1', 'MT9'); INSERT INTO tabhhpapr VALUES ('ALTRA', 'VINO1', '250')")
        Dim oTele As Object = Tele()
        Dim l As New List(Of String), strLog As String = "", strTel As String = ""
        ' schema.xsd (the authority's) is not in oApp.Dir: the log says so and is opened with
        ' C:\Windows\system32\notepad.exe, which this machine lacks
        Dim ex As NTSException = Assert.Throws(Of NTSException)(
            Sub() oTele.ElaboraRegistroTelematico(Path.Combine(strDir, "out"), False, 0, 0, "01/12/2026", "31/12/2026", l, strLog, strTel))
        ' The XML is written before the run stops; exactly one telematico_*.xml must exist in the
        ' output folder, or Single throws.
        Dim strXml As String = File.ReadAllText(Directory.GetFiles(Path.Combine(strDir, "out"), "telematico_*.xml").Single())
        ' Operation code, supplier name, vessel 3 and the quantity all come from the seeded
        ' document.
        Assert.Contains("<operationType>CARI</operationType>", strXml)
        Assert.Contains("<RagioneSociale>Az. Agricola Verdi</RagioneSociale>", strXml)
        Assert.Contains("<codRecipiente>3</codRecipiente>", strXml)
        Assert.Contains("<quantita>1.005</quantita>", strXml)
        For Each strAltra As String In {"<PraticheEnologiche>77<", "<Codice>ZZ9<", "<Menzioni>MT9<", "<PaesiProvenienza>250<"}
            Assert.DoesNotContain(strAltra, strXml)
        Next
        ' The outcome log is searched in every subfolder of the program folder, and exactly one
        ' must exist.
        Dim strEsiti As String = File.ReadAllText(Directory.GetFiles(strDir, "EsitiTelematico__*.TXT", SearchOption.AllDirectories).Single())
        Assert.Contains("Schema.xsd non presente", strEsiti)
    End Sub

    <Fact>
    Public Sub ControlliDiTipoDocumentoMagazzinoEPercorso()
        Dim oTele As Object = Tele()
        Dim strDescr As String = "", strErr As String = ""
        ' Document type 1 exists and returns its description; type 9 does not.
        Assert.True(oTele.edTipobf_Validated(1, strDescr, strErr))
        Assert.Equal("Carico da produttore", strDescr)
        Assert.False(oTele.edTipobf_Validated(9, strDescr, strErr))
        Assert.Equal("Tipo bolla/fattura inesistente.", strErr)
        ' Cleared so the next assertion sees only the warehouse check's error.
        strErr = ""
        Assert.False(oTele.edCodmaga_Validated(5, strDescr, strErr))
        Assert.Equal("Codice magazzino inesistente.", strErr)
        ' Warehouse 0 is accepted, with an empty description.
        Assert.True(oTele.edCodmaga_Validated(0, strDescr, strErr))
        Assert.Equal("", strDescr)
        ' no setting stored: the program's folder
        Dim strPerc As String = ""
        ' The path comes back through the ByRef argument and equals the folder passed to CLE__APP.
        Assert.True(oTele.LeggiRegistro("TELEMATICO", strPerc))
        Assert.Equal(strDir, strPerc)
    End Sub

    <Fact>
    Public Sub SbloccaMovimentiRiapreLeRigheInviateDellaDitta()
        ' lines already sent: document 7, a transfer T 8 and its load U 8; another company's line with document 7's keys
        oCld.Execute("UPDATE movmag SET mm_hhfltelematico = 'S'")
        ' T and U each get a header, a line flagged 'S' and a keymag row, all with number 8.
        For Each t As String In {"T", "U"}
            oCld.Execute("INSERT INTO testmag (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc, tm_conto, tm_datdoc, tm_tipobf, tm_numpar, tm_hhcommittente, tm_codhhod, tm_note) VALUES ('PROVA', '" & t & "', 2026, ' ', 8, 1001, '2026-12-11 00:00:00', 1, 0, 'N', ' ', '')")
            oCld.Execute("INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_descr, mm_ump, mm_quant, mm_lotto, mm_hhvasca, mm_hhfltelematico, mm_note, mm_hhrifrigatpbf) VALUES ('PROVA', '" & t & "', 2026, ' ', 8, 1, 'VINO1', 'x', 'L', 10, 0, 3, 'S', '', 0)")
            oCld.Execute("INSERT INTO keymag (codditt, km_tipork, km_anno, km_serie, km_numdoc, km_riga, km_causale, km_magaz, km_codart) VALUES ('PROVA', '" & t & "', 2026, ' ', 8, 1, '1', 1, 'VINO1')")
        Next
        ' ALTRA's line reuses document 7's keys, giving 3 seeded lines + 2 + 1 = 6 flagged lines
        ' in all.
        oCld.Execute("INSERT INTO movmag (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga, mm_codart, mm_quant, mm_hhfltelematico) VALUES ('ALTRA', 'M', 2026, ' ', 7, 1, 'VINO1', 5, 'S')")
        Dim oTele As Object = Tele()
        ' a date that is no date reaches the SQL as 01/01/1900: nothing selected, nothing changed
        oTele.SbloccaMovimenti(0, 1, "", "")
        ' All six lines stay flagged.
        Assert.Equal(6L, CLng(Righe("SELECT COUNT(*) FROM movmag WHERE mm_hhfltelematico = 'S'")(0)(0)))
        ' With a real period, all five of this company's lines, T and U included, are reset; only
        ' ALTRA's stays 'S'.
        oTele.SbloccaMovimenti(1, 0, "01/12/2026", "31/12/2026")
        Assert.Equal({"ALTRA"}, Righe("SELECT codditt FROM movmag WHERE mm_hhfltelematico = 'S'").Cast(Of DataRow).Select(Function(x) CStr(x(0))).ToArray())
    End Sub
End Class
