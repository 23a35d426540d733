Imports Accise.Libreria

''' <summary>Starts the customs service stand-in at the address of the tests' config.</summary>
Public Class ServizioDogane
    Implements IDisposable
    Public ReadOnly Servizio As CustomsService.Servizio
    Public Sub New()
        ' The port is the config's; another test run on this machine may hold it for a while.
        For prova = 1 To 120
            Try
                Servizio = New CustomsService.Servizio("http://127.0.0.1:18095/", Aiuti.Cartella())
                Exit For
            Catch ex As Net.Sockets.SocketException When prova < 120
                Threading.Thread.Sleep(1000)
            End Try
        Next
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Servizio.Dispose()
    End Sub
End Class

''' <summary>Funzioni.FirmaFlusso then InviaFlusso, the way the program sends a flow, against the stand-in.</summary>
Public Class InvioTests
    Implements IClassFixture(Of ServizioDogane)

    Private ReadOnly mServizio As CustomsService.Servizio
    Private ReadOnly mCartella As String = Aiuti.Cartella()
    Private ReadOnly mP12 As String

    Public Sub New(ByVal f As ServizioDogane)
        mServizio = f.Servizio
        mP12 = Aiuti.CreaP12(Path.Combine(mCartella, "firma.p12"), "pw")
    End Sub

    ''' <summary>Writes a flow of the user AB12 (progressive n), signs it and returns its names.</summary>
    Private Function FlussoFirmato(ByVal n As Integer) As cNomeFlusso
        Dim nf As New cNomeFlusso(Path.Combine(mCartella, "AB12" & Today.ToString("MMdd") & ".C" & n.ToString("00")))
        File.WriteAllText(nf.NomeCompletoFlusso, "AB12 testata" & vbCrLf & "riga movimento " & n)
        Dim msg = ""
        Assert.True(Funzioni.FirmaFlusso(mP12, "pw", nf.NomeCompletoFlusso, nf.NomeCompletoFlussoP7M, msg), msg)
        Return nf
    End Function

    ''' <summary>What the office would leave: a signed file named nome, in the environment's folder.</summary>
    Private Sub FileUfficio(ByVal ambiente As String, ByVal nome As String, ByVal testo As String)
        Dim chiaro = Path.Combine(mCartella, nome & ".txt")
        File.WriteAllText(chiaro, testo)
        Directory.CreateDirectory(Path.Combine(mServizio.Cartella, ambiente))
        Dim esito = ""
        Assert.True(New cFirmaDigitale().ApplicaFirmaDigitale(mP12, "pw", chiaro, Path.Combine(mServizio.Cartella, ambiente, nome), esito))
    End Sub

    <Theory>
    <InlineData(False, "TelematicoProva", 1)>
    <InlineData(True, "TelematicoReale", 2)>
    Public Sub InviaFlusso_LeggeEsito(ByVal reale As Boolean, ByVal ambiente As String, ByVal n As Integer)
        Dim nf = FlussoFirmato(n)
        Dim riga = "IE815".PadRight(50) & "P" & "".PadRight(39) & "16ITA0000000000000001" & " fine"
        FileUfficio(ambiente, nf.NomeFlussoP7M_ESITO, "Esito" & vbCrLf & riga)
        Dim msg = ""

        Assert.True(Funzioni.InviaFlusso("utente", "pw", reale, nf, msg))
        Assert.Equal("16ITA0000000000000001", msg)
        ' The stand-in keeps the signed flow as sent; the outcome is read back to a plain file.
        Assert.Equal(File.ReadAllBytes(nf.NomeCompletoFlussoP7M), File.ReadAllBytes(Path.Combine(mServizio.Cartella, ambiente, nf.NomeFlussoP7M)))
        Assert.Contains(riga, File.ReadAllText(nf.NomeCompletoFlusso_ESITO))
    End Sub

    <Fact>
    Public Sub InviaFlusso_EsitoRespinto()
        Dim nf = FlussoFirmato(3)
        Dim riga = "IE815".PadRight(50) & "R" & " codice errato"
        FileUfficio("TelematicoProva", nf.NomeFlussoP7M_ESITO, riga)
        Dim msg = ""
        Assert.False(Funzioni.InviaFlusso("utente", "pw", False, nf, msg))
        Assert.Equal("ESITO: " & riga, msg)
    End Sub

    <Fact>
    Public Sub InviaFlusso_SenzaEsito_LeggeRisposta()
        ' No outcome arrives: after ten looks the response file is read instead, and the send
        ' counts as failed; with no response either, the error says so.
        Dim nf = FlussoFirmato(4)
        FileUfficio("TelematicoProva", nf.NomeFlussoP7M_RISPOSTA, "Risposta" & vbCrLf & "AB12" & vbCrLf & "Flusso ricevuto, in attesa di esito.")
        Dim msg = ""
        Assert.False(Funzioni.InviaFlusso("utente", "pw", False, nf, msg))
        Assert.Equal("Flusso ricevuto, in attesa di esito.", msg)
        Assert.True(File.Exists(Path.Combine(mServizio.Cartella, "TelematicoProva", nf.NomeFlussoP7M)))
    End Sub

    <Fact>
    Public Sub InviaFlusso_FileNonFirmato_NonInvia()
        Dim nf As New cNomeFlusso(Path.Combine(mCartella, "AB120101.C09"))
        Dim msg = "prima "
        Assert.False(Funzioni.InviaFlusso("utente", "pw", False, nf, msg))
        Assert.Equal("prima ", msg)
        Assert.False(File.Exists(Path.Combine(mServizio.Cartella, "TelematicoProva", nf.NomeFlussoP7M)))
    End Sub

End Class
