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

    ''' <summary>A .p12 holding a fresh RSA key and its self-signed certificate.</summary>
    Function CreaP12(ByVal file As String, ByVal password As String) As String
        Dim gen As New RsaKeyPairGenerator()
        gen.Init(New KeyGenerationParameters(New SecureRandom(), 2048))
        Dim chiavi = gen.GenerateKeyPair()
        Dim cg As New X509V3CertificateGenerator()
        cg.SetSerialNumber(BigInteger.One)
        cg.SetIssuerDN(New X509Name("CN=Prova Accise"))
        cg.SetSubjectDN(New X509Name("CN=Prova Accise"))
        cg.SetNotBefore(Date.UtcNow.AddDays(-1))
        cg.SetNotAfter(Date.UtcNow.AddYears(1))
        cg.SetPublicKey(chiavi.Public)
        Dim cert = cg.Generate(New Asn1SignatureFactory("SHA256WithRSA", chiavi.Private))
        Dim store As New Pkcs12Store()
        store.SetKeyEntry("firma", New AsymmetricKeyEntry(chiavi.Private), {New X509CertificateEntry(cert)})
        Using fs = System.IO.File.Create(file)
            store.Save(fs, password.ToCharArray(), New SecureRandom())
        End Using
        Return file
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
