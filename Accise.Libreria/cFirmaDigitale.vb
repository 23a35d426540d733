Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Pkcs
Imports CryptoUpgNet.NonExportablePK
Imports Org.BouncyCastle.Cms
Imports Org.BouncyCastle.X509.Store
Imports Org.BouncyCastle.Asn1
Imports Org.BouncyCastle.Asn1.Pkcs
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.Crypto


''' <summary>
''' Classe per l'apposizione della firma digitale e la decifrazione dei file firmati
''' </summary>
Public Class cFirmaDigitale

    ''' <summary>
    ''' The class holds no fields, so each method works only from its arguments and calls can be
    ''' made in any order.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Firma digitale del Flusso Telematico con chiave contenuta nel Certificato
    ''' </summary>
    Public Function ApplicaFirmaDigitale(ByVal wp12Path As String, wPWD As String,
                                         ByVal wNomeFileDaFirmare As String,
                                         ByVal wPosFileFirmato As String,
                                         ByRef esito As String) As Boolean

        ' The result starts False with an empty esito; only a successful write of the signed file
        ' sets it True.
        ApplicaFirmaDigitale = False
        esito = ""
        Try
            ' Pkcs12Store takes the password as a char array.
            Dim wPwdArray() As Char = wPWD.ToCharArray

            Dim chiave As AsymmetricKeyParameter
            chiave = Nothing

            ' The Using closes the .p12 file even when loading fails, for instance on a wrong
            ' password, which then lands in the Catch.
            Using stream As FileStream = File.OpenRead(wp12Path)
                'carica lo store da file, password opzionale (o ad es. "" in caso di store creato vuoto)
                Dim p12 As New Pkcs12Store(stream, wPwdArray)

                'ottieni un enumeratore per gli alias degli item di tipo key entry
                For Each n As Object In p12.Aliases

                    ' Aliases yields objects, so a Nothing alias becomes "" before it is looked
                    ' up.
                    Dim NomeAlias As String = Convert.ToString(If(n, ""))
                    ' Aliases that hold only a certificate, without a key, are skipped.
                    If Not p12.IsKeyEntry(NomeAlias) Then Continue For
                    'se l'item corrente è veramente un key entry, ottieni certificato e chiave
                    If p12.GetCertificate(NomeAlias) IsNot Nothing Then

                        ' The BouncyCastle certificate is re-encoded into a .NET X509Certificate2
                        ' because FirmaFileBouncy takes that type and converts it back for the
                        ' signer.
                        Dim cert As New System.Security.Cryptography.X509Certificates.X509Certificate2(p12.GetCertificate(NomeAlias).Certificate.GetEncoded())
                        Dim k As Org.BouncyCastle.Pkcs.AsymmetricKeyEntry = p12.GetKey(NomeAlias)

                        ' When the entry yields no key, chiave keeps whatever it held before:
                        ' Nothing on the first alias, or an earlier alias's key.
                        If k IsNot Nothing Then
                            chiave = k.Key
                        End If

                        ' Without an output path this alias signs nothing, so the result stays as
                        ' it was: False and an empty esito if no alias has signed yet.
                        If Not (String.IsNullOrEmpty(wPosFileFirmato)) Then

                            'Firma con len 2048
                            Dim RisFirma As String = ""
                            ' FirmaFileBouncy reports failure only through RisFirma and then
                            ' returns Nothing, so a non-empty RisFirma is the failure test.
                            Dim wEnvelope() As Byte = FirmaFileBouncy(wNomeFileDaFirmare, cert, chiave, RisFirma)

                            If Not (String.IsNullOrEmpty(RisFirma)) Then
                                ApplicaFirmaDigitale = False
                                esito = "Errore nella fase di codifica file: " + RisFirma
                            Else
                                ' Every key alias that has a certificate signs and writes again.
                                ' With several aliases, the file and the return value reflect the
                                ' last one processed.
                                File.WriteAllBytes(wPosFileFirmato, wEnvelope)
                                esito = ""
                                ApplicaFirmaDigitale = True
                            End If
                        End If
                    Else
                        ' A key entry without a certificate records this message, but a later
                        ' alias can still overwrite both the result and esito.
                        ApplicaFirmaDigitale = False
                        esito = "Errore nella fase di codifica file: Problemi con la lettura del certificato."
                    End If
                Next
            End Using
        Catch ex As Exception
            ' Any exception, such as a missing file, a bad password or a failed write, ends here
            ' with its message prefixed.
            ApplicaFirmaDigitale = False
            esito = "Errore nella fase di codifica file: " + ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Decifra il file p7m
    ''' </summary>
    ''' <param name="wNomeFileCrittato">File criptato da decifrare</param>
    ''' <param name="wResultFileDecrittazione">File Decifrato</param>
    ''' <returns>Vero se il file è stato decifrato</returns>
    Public Function LeggiFirmatoDigitale(ByVal wNomeFileCrittato As String,
                                         ByRef wResultFileDecrittazione As String) As Boolean
        Try
            ' FileMode.Open throws if the file does not exist, and that exception reaches the
            ' caller.
            Using wFileCrittati As FileStream = File.Open(wNomeFileCrittato, FileMode.Open)
                Dim wBinaryReader As New BinaryReader(wFileCrittati)
                ' CInt throws on files longer than Integer.MaxValue bytes.
                Dim wLenFile As Integer = CInt(wFileCrittati.Length())
                Dim wByteCrittati(wLenFile - 1) As Byte
                ' ReadBytes returns a new array, which replaces the one allocated on the previous
                ' line.
                wByteCrittati = wBinaryReader.ReadBytes(wLenFile)
                Dim wContenutoBusta As SignedCms = New SignedCms
                ' Decode parses the CMS envelope. ContentInfo.Content is the data embedded in it,
                ' which is what FirmaFileBouncy embeds when it signs.
                wContenutoBusta.Decode(wByteCrittati)
                ' WriteAllBytes replaces any existing output file.
                File.WriteAllBytes(wResultFileDecrittazione, wContenutoBusta.ContentInfo.Content)
                Return True
            End Using
        Catch ex As Exception
            ' Errors always reach the caller, so the method either returns True or throws; it
            ' never returns False.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Decodifica SigneCms da Byte 
    ''' </summary>
    ''' <param name="wByteCrittati">File criptato da decifrare</param>
    ''' <returns>Contenuto del file decifrato</returns>
    Public Function LeggiFirmatoDigitaleInByte(ByVal wByteCrittati As Byte()) As Byte()
        Try
            Dim wContenutoBusta As SignedCms = New SignedCms

            ' This is the same decoding as LeggiFirmatoDigitale, done in memory without touching
            ' files.
            wContenutoBusta.Decode(wByteCrittati)
            Return wContenutoBusta.ContentInfo.Content

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Firma digitale di un file Pkcs7 con i certificati LR
    ''' </summary>
    ''' <param name="NomeFileDaFirmare"></param>
    Private Function FirmaFileBouncy(ByVal NomeFileDaFirmare As String,
                                     ByVal cert As X509Certificate2,
                                     ByVal key As Org.BouncyCastle.Crypto.AsymmetricKeyParameter,
                                     ByRef RisFirma As String) As Byte()
        ' This stays Nothing if any step below fails, and RisFirma then carries the reason.
        Dim RisFileFirmato() As Byte = Nothing
        Try
            ' The signing-certificate attribute identifies the signer by a SHA-256 hash of the
            ' certificate's DER bytes (RawData), tagged with the OID string given next to it.
            Dim certV2 As Org.BouncyCastle.Asn1.Ess.SigningCertificateV2 = New Org.BouncyCastle.Asn1.Ess.SigningCertificateV2(
                New Org.BouncyCastle.Asn1.Ess.EssCertIDv2() {
                    New Org.BouncyCastle.Asn1.Ess.EssCertIDv2(
                        New X509.AlgorithmIdentifier("2.16.840.1.101.3.4.2.1"),
                        New SHA256Managed().ComputeHash(cert.RawData)
                    )
                }
            )

            ' The single attribute is put in a vector so it can become the signed-attribute table
            ' passed to the signer.
            Dim vector As Asn1EncodableVector = New Asn1EncodableVector()
            vector.Add(New Asn1Encodable() {
                       (New Org.BouncyCastle.Asn1.Cms.Attribute(PkcsObjectIdentifiers.IdAASigningCertificateV2,
                                                                    New DerSet(certV2)))})
            Dim att As Org.BouncyCastle.Asn1.Cms.AttributeTable = New Org.BouncyCastle.Asn1.Cms.AttributeTable(vector)

            Dim MioCmsSignedDataGenerator As CmsSignedDataGenWithRsaCsp = New CmsSignedDataGenWithRsaCsp()

            Dim bouncyCert As Org.BouncyCastle.X509.X509Certificate = DotNetUtilities.FromX509Certificate(cert)
            ' The attribute table built above goes in as signed attributes, and the same OID
            ' string used for the certificate hash is passed again.
            MioCmsSignedDataGenerator.MyAddSigner(Nothing,
                                                  bouncyCert,
                                                  key,
                                                  "1.2.840.113549.1.1.1",
                                                  "2.16.840.1.101.3.4.2.1",
                                                  att,
                                                  Nothing)

            ' Costruisco Store e associo il certificato per il CmsProcessableByte[] 
            Dim objStore As IX509Store = X509StoreFactory.Create("CERTIFICATE/COLLECTION", New X509CollectionStoreParameters(New ArrayList From {bouncyCert}))
            ' AddCertificates embeds the signer's certificate in the SignedData, so a reader of
            ' the envelope has it without a separate file.
            MioCmsSignedDataGenerator.AddCertificates(objStore)

            ' CmsProcessableFile lets the generator read the file's bytes from disk while it
            ' builds the signature.
            Dim msg As New CmsProcessableFile(New System.IO.FileInfo(NomeFileDaFirmare))

            ' Passing True encapsulates the file's content in the envelope, which is what lets
            ' LeggiFirmatoDigitale later extract it with ContentInfo.Content.
            Dim signedData As CmsSignedData = MioCmsSignedDataGenerator.Generate(msg, True)
            Dim BytesFileFirmato As Byte() = signedData.GetEncoded()


            RisFirma = ""
            RisFileFirmato = BytesFileFirmato

        Catch ex As System.Exception
            ' Only the message is kept; ApplicaFirmaDigitale adds its own prefix to it.
            RisFirma = ex.Message
        End Try

        Return RisFileFirmato
    End Function

    ''' <summary>
    ''' Estare l'esito dei controlli DAA restituiti dalla invio ADV
    ''' </summary>
    ''' <param name="Sel_EsitoDAA">Esito DAA</param>
    Private Function EstraeEsitoControlliDAA(ByVal Sel_EsitoDAA As String) As String
        ' The text is split on CRLF only, so text whose lines end with a bare LF stays one
        ' element, and the array overload then returns "".
        Return EstraeEsitoControlliDAA(Sel_EsitoDAA.Split(New String() {vbCrLf}, StringSplitOptions.None))
    End Function

    ''' <summary>
    ''' Estare l'esito dei controlli DAA restituiti dalla invio ADV
    ''' </summary>
    ''' <param name="Sel_EsitoDAA">Esito DAA</param>
    Private Function EstraeEsitoControlliDAA(ByVal Sel_EsitoDAA() As String) As String
        ' An empty string is the answer whenever the text is too short to hold the field.
        Dim wRitorno As String = ""

        ' riga 3 carattere 51
        If Sel_EsitoDAA Is Nothing OrElse
                Sel_EsitoDAA.Length < 3 Then
            Return wRitorno
        End If

        ' Index 2 is the third line.
        Dim riga3 As String = Sel_EsitoDAA(2)

        ' Index 50 exists only when the line has at least 51 characters.
        If riga3.Length < 51 Then
            Return wRitorno
        End If

        'Riga 3 Esito Controlli DAA -> posizione 51
        wRitorno = riga3.Substring(50, 1).ToUpper

        ' For example, a third line of 60 characters whose 51st character is "x" yields "X". A
        ' 50-character third line yields "".
        Return wRitorno
    End Function

End Class
