Imports System.Security.Cryptography.Pkcs
Imports System.Windows.Forms
Imports Accise.Libreria

''' <summary>The helpers of Accise.Libreria: flow names, signing, validators, files, printer.</summary>
Public Class LibreriaTests

    <Fact>
    Public Sub NomeFlusso_DerivaINomi()
        ' Every name comes from the file name alone: AB12 is its first four characters, 07 follows
        ' the C of the extension, and the response and outcome names swap that C for D and J.
        Dim nf As New cNomeFlusso("/tmp/invii/AB120305.C07")
        Assert.Equal("AB120305.C07", nf.NomeFlusso)
        Assert.Equal("AB120305", nf.NomeFlussoSenzaEstenzione)
        Assert.Equal("07", nf.Suffisso)
        Assert.Equal("AB12", nf.CodiceUtente)
        Assert.Equal("/tmp/invii", nf.CartellaDestinazione)
        Assert.Equal("AB120305.C07.p7m", nf.NomeFlussoP7M)
        Assert.Equal("/tmp/invii/AB120305.C07.p7m", nf.NomeCompletoFlussoP7M)
        Assert.Equal("AB120305.D07.p7m", nf.NomeFlussoP7M_RISPOSTA)
        Assert.Equal("/tmp/invii/AB120305.D07.p7m", nf.NomeCompletoFlussoP7M_RISPOSTA)
        Assert.Equal("AB120305.J07.p7m", nf.NomeFlussoP7M_ESITO)
        ' Unlike the others, the outcome's full name has no .p7m and is lower case, being the
        ' plain file the signed outcome is read back into.
        Assert.Equal("/tmp/invii/ab120305.j07", nf.NomeCompletoFlusso_ESITO)
    End Sub

    <Fact>
    Public Sub FirmaDigitale_FirmaERilegge()
        Dim c = Aiuti.Cartella()
        Dim p12 = Aiuti.CreaP12(Path.Combine(c, "firma.p12"), "segreta")
        Dim flusso = Path.Combine(c, "AB120305.C01")
        File.WriteAllText(flusso, "riga 1" & vbCrLf & "riga 2")
        Dim fd As New cFirmaDigitale()
        ' Starting esito at x lets the next check prove that a success clears it.
        Dim esito = "x"

        Assert.True(fd.ApplicaFirmaDigitale(p12, "segreta", flusso, flusso & ".p7m", esito), esito)
        Assert.Equal("", esito)
        ' A real CMS signature: it verifies, names the signer, and holds the content.
        Dim cms As New SignedCms()
        cms.Decode(File.ReadAllBytes(flusso & ".p7m"))
        ' True verifies only the signature, not the certificate chain, which a self-signed test
        ' certificate would fail.
        cms.CheckSignature(True)
        Assert.Equal("CN=Prova Accise", cms.SignerInfos(0).Certificate.Subject)
        Assert.True(fd.LeggiFirmatoDigitale(flusso & ".p7m", Path.Combine(c, "letto.txt")))
        Assert.Equal(File.ReadAllBytes(flusso), File.ReadAllBytes(Path.Combine(c, "letto.txt")))
        ' Both ways of reading the envelope, file to file and bytes to bytes, must give back the
        ' original content byte for byte.
        Assert.Equal(File.ReadAllBytes(flusso), fd.LeggiFirmatoDigitaleInByte(File.ReadAllBytes(flusso & ".p7m")))

        ' A wrong password or a missing certificate gives False and the reason.
        Assert.False(fd.ApplicaFirmaDigitale(p12, "sbagliata", flusso, flusso & ".2.p7m", esito))
        Assert.StartsWith("Errore nella fase di codifica file: ", esito)
        Assert.False(fd.ApplicaFirmaDigitale(Path.Combine(c, "manca.p12"), "segreta", flusso, flusso & ".3.p7m", esito))
        ' A missing .p12 fails before any output file is written.
        Assert.False(File.Exists(flusso & ".3.p7m"))
    End Sub

    <Fact>
    Public Sub FirmaDigitale_ConLIntermediaDellaCatena_FirmaConLaChiave()
        Dim c = Aiuti.Cartella()
        ' Besides the signing key, this store holds a keyless certificate under the alias
        ' Intermedia; the signer must still be the key's own certificate, not that one.
        Dim p12 = Aiuti.CreaP12(Path.Combine(c, "catena.p12"), "segreta", "Intermedia")
        Dim flusso = Path.Combine(c, "AB120305.C02")
        File.WriteAllText(flusso, "riga 1")
        Dim esito = "x"

        Assert.True(New cFirmaDigitale().ApplicaFirmaDigitale(p12, "segreta", flusso, flusso & ".p7m", esito), esito)
        Dim cms As New SignedCms()
        cms.Decode(File.ReadAllBytes(flusso & ".p7m"))
        cms.CheckSignature(True)
        Assert.Equal("CN=Prova Accise", cms.SignerInfos(0).Certificate.Subject)
    End Sub

    <Fact>
    Public Sub DB_SenzaNomeDatabase_PoiNomeDellaNuovaAzienda()
        ' As fAziendeRecord creates a new company's database: server and instance first.
        Dim db As New cDB("127.0.0.1", "PROVA")
        ' With only server and instance no connection exists yet; naming the database builds it,
        ' with server\instance as its data source.
        Assert.Null(db.Connessione)
        db.NomeDbSQL = "NUOVA"
        Assert.Equal("127.0.0.1\PROVA", db.Connessione.DataSource)
    End Sub

    <Fact>
    Public Sub Controllo_Validatori()
        Dim ep As New ErrorProvider()
        ' Blank spaces alone do not count as text.
        Dim txt As New TextBox With {.Name = "txtAzienda", .Text = "   "}
        Dim dt As New DataTable()
        dt.Columns.Add("Azienda")
        ' The row holds an apostrophe and is still found as typed, so that existing name is
        ' rejected below.
        dt.Rows.Add("L'ANFORA")

        Assert.False(cControllo.CampoValido(ep, txt, "vuoto", AddressOf cControllo.ContieneTestoValidator))
        ' A failing validator puts its message on the control through the ErrorProvider, and a
        ' passing one clears it to empty.
        Assert.Equal("vuoto", ep.GetError(txt))
        txt.Text = "L'ANFORA"
        Assert.True(cControllo.CampoValido(ep, txt, "vuoto", AddressOf cControllo.ContieneTestoValidator))
        Assert.Equal("", ep.GetError(txt))
        Assert.False(cControllo.CampoValido(ep, txt, dt, "esiste", AddressOf cControllo.RecordNonEsisteValidator))
        Assert.Equal("esiste", ep.GetError(txt))
        txt.Text = "NUOVA"
        Assert.True(cControllo.CampoValido(ep, txt, dt, "esiste", AddressOf cControllo.RecordNonEsisteValidator))
        Assert.Equal("", ep.GetError(txt))
    End Sub

    <Fact>
    Public Sub Funzioni_FileERiempimento()
        Dim c = Path.Combine(Aiuti.Cartella(), "carico")
        Dim righe = {"città", "perché però"}
        ' The folder is created with a BACKUP subfolder, and the lines lose their accents in the
        ' very array passed in, not in a copy.
        Funzioni.ScriviFileCarico(c, "carico.txt", righe)
        Assert.True(Directory.Exists(Path.Combine(c, "BACKUP")))
        Assert.Equal({"citta", "perche pero"}, righe)
        Dim lette() As String = Nothing
        Assert.True(Funzioni.LeggiFileScarico(c, "carico.txt", lette))
        Assert.Equal({"citta", "perche pero"}, lette)
        ' A missing file gives False and leaves lette as a one-element array holding Nothing.
        Assert.False(Funzioni.LeggiFileScarico(c, "manca.txt", lette))
        Assert.Equal(New String() {Nothing}, lette)

        ' Zeros pad on the left up to the length and a longer value is kept whole; spaces pad on
        ' the right.
        Assert.Equal("00042", Funzioni.AggiungiZeri(5, "42"))
        Assert.Equal("123456", Funzioni.AggiungiZeri(5, "123456"))
        Assert.Equal("AB   ", Funzioni.AggiungiSpazi(5, "AB"))
        Assert.Equal("1250", Funzioni.TogliVirgola("12,50", 2, 2))
        ' Text is quoted with its apostrophes doubled; DBNull gives an empty string, while the
        ' Null variant turns Nothing and empty text into DBNull.
        Assert.Equal("'O''Neil'", Funzioni.ConvStrSql("O'Neil"))
        Assert.Equal("", Funzioni.ConvStrSql(DBNull.Value))
        Assert.Equal(DBNull.Value, Funzioni.ConvStrNullSql(CObj(Nothing)))
        Assert.Equal(DBNull.Value, Funzioni.ConvStrNullSql(""))
    End Sub

    <Fact>
    Public Sub Applicazione_DescrizioneStampante()
        ' The activation is cancelled, yet the printer settings still work on the unactivated
        ' application.
        Dim app = AttivazioneTests.Applicazione(Nothing, Nothing)
        Assert.Equal("Stampante non impostata", app.DescrizioneStampante)
        Dim cambiata = 0
        ' Counts the StampanteCambiata events that ImpostaStampante raises: exactly one is
        ' expected.
        AddHandler app.StampanteCambiata, Sub() cambiata += 1
        app.ImpostaStampante("Ufficio", True, 2, False, True, "A4", 1169, 827, "Vassoio 1", 9, 1)
        Assert.Equal(1, cambiata)
        Dim righe = app.DescrizioneStampante.Split({vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
        ' The description lists format, copies, feed and orientation in that order, one per line;
        ' of the duplex line only the label is checked.
        Assert.Equal({"Formato: A4", "Copie: 2", "Alimentazione: Vassoio 1", "Orientamento: Orizzontale"}, righe.Take(4))
        Assert.StartsWith("Stampa fronte/retro: ", righe(4))
    End Sub

End Class
