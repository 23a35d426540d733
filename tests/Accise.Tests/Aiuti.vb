Imports System.Windows.Forms
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Math
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.X509

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests share: a work folder, a .p12 they make, and answers to dialogs.</summary>
Friend Module Aiuti

    ''' <summary>A new empty folder (lower case: the outcome file name is lowered by the code).</summary>
    Function Cartella() As String
        Dim c = Path.Combine(Path.GetTempPath(), "accise-" & Path.GetRandomFileName().Replace(".", ""))
        Directory.CreateDirectory(c)
        Return c
    End Function

    ''' <summary>
    ''' A .p12 holding a fresh RSA key and its self-signed certificate; with autorita also, under
    ''' that alias and without a key, the certificate of a chain's authority.
    ''' </summary>
    Function CreaP12(ByVal file As String, ByVal password As String, Optional ByVal autorita As String = Nothing) As String
        Dim chiavi As AsymmetricCipherKeyPair = Nothing
        Dim cert = Certificato("CN=Prova Accise", chiavi)
        Dim store As New Pkcs12Store()
        store.SetKeyEntry("firma", New AsymmetricKeyEntry(chiavi.Private), {New X509CertificateEntry(cert)})
        If autorita IsNot Nothing Then store.SetCertificateEntry(autorita, New X509CertificateEntry(Certificato("CN=" & autorita, Nothing)))
        Using fs = System.IO.File.Create(file)
            store.Save(fs, password.ToCharArray(), New SecureRandom())
        End Using
        Return file
    End Function

    Private Function Certificato(ByVal nome As String, ByRef chiavi As AsymmetricCipherKeyPair) As X509Certificate
        Dim gen As New RsaKeyPairGenerator()
        gen.Init(New KeyGenerationParameters(New SecureRandom(), 2048))
        chiavi = gen.GenerateKeyPair()
        Dim cg As New X509V3CertificateGenerator()
        cg.SetSerialNumber(BigInteger.One)
        cg.SetIssuerDN(New X509Name(nome))
        cg.SetSubjectDN(New X509Name(nome))
        cg.SetNotBefore(Date.UtcNow.AddDays(-1))
        cg.SetNotAfter(Date.UtcNow.AddYears(1))
        cg.SetPublicKey(chiavi.Public)
        Return cg.Generate(New Asn1SignatureFactory("SHA256WithRSA", chiavi.Private))
    End Function

    ''' <summary>
    ''' Runs azione while a timer hands every open form to risposta, so the dialogs that the code
    ''' opens modally get answered. Returns the titles of the forms seen.
    ''' </summary>
    Function ConDialoghi(ByVal risposta As Action(Of Form), ByVal azione As Action) As List(Of String)
        Dim visti As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not visti.Contains(f.Text) Then visti.Add(f.Text)
                                       risposta(f)
                                   Next
                               End Sub
            t.Start()
            azione()
        End Using
        Return visti
    End Function

    ''' <summary>Closes a message box or dialog, as its first button would.</summary>
    Sub Chiudi(ByVal f As Form)
        If f.Modal Then f.DialogResult = DialogResult.Cancel Else f.Close()
    End Sub

End Module
